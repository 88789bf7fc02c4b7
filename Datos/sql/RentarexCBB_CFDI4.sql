-- Schema and seed rows of the program's database. The build runs this file through the sqlite3
-- CLI to make RentarexCBB_CFDI4.mdb (working database) and RentarexCBB_CFDI4_Template.mdb (copied
-- by frmNuevaBD); they are SQLite files that the OLE DB stand-in in stubs/OleDb opens.
-- Declared types give Jet's types back: YESNO Boolean, CURRENCY Decimal, LONG Integer,
-- DOUBLE Double, DATETIME Date (stored as 'yyyy-MM-dd HH:mm:ss'), TEXT String, BLOB bytes.
-- Text compares without regard to case, as in Jet.

PRAGMA encoding = 'UTF-8';
BEGIN;

-- Settings and single-row tables (row Id 1) -------------------------------------------------

CREATE TABLE Config (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    General_Status TEXT COLLATE NOCASE,
    ComprobantesPorListar TEXT COLLATE NOCASE,
    Habilitar_Resumen_Impuestos_Conceptos YESNO DEFAULT 0
);

CREATE TABLE Emisor (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Id_RegimenFiscal LONG DEFAULT 0,
    Nombre TEXT COLLATE NOCASE,
    RFC TEXT COLLATE NOCASE,
    DomicilioFiscal TEXT COLLATE NOCASE,
    Pais TEXT COLLATE NOCASE,
    CP TEXT COLLATE NOCASE,
    Email TEXT COLLATE NOCASE,
    Telefonos TEXT COLLATE NOCASE,
    Logo TEXT COLLATE NOCASE,
    Archivo_CER TEXT COLLATE NOCASE,
    Archivo_KEY TEXT COLLATE NOCASE,
    Clave_Privada TEXT COLLATE NOCASE,
    Nombre_Comercial TEXT COLLATE NOCASE,
    Leyenda_Comercial TEXT COLLATE NOCASE,
    Path_Comprobantes_Timbrados TEXT COLLATE NOCASE,
    FacAtrAdquierente TEXT COLLATE NOCASE,
    Id_Periodicidad LONG DEFAULT 0
);

CREATE TABLE Folios (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    UltimoFolioNotaDeVenta LONG DEFAULT 0,
    UltimoFolioFactura LONG DEFAULT 0,
    UltimoFolioNotaCredito LONG DEFAULT 0,
    UltimoFolioComplementoPago LONG DEFAULT 0,
    SerieNotaDeVenta TEXT COLLATE NOCASE,
    SerieFactura TEXT COLLATE NOCASE,
    SerieNotaCredito TEXT COLLATE NOCASE,
    SerieComplementoPago TEXT COLLATE NOCASE
);

CREATE TABLE TasasOCUotas_Default (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Traslado_IVA DOUBLE DEFAULT 0,
    Retension_IVA DOUBLE DEFAULT 0,
    Retension_ISR DOUBLE DEFAULT 0,
    Traslado_IEPS DOUBLE DEFAULT 0,
    Retension_IEPS DOUBLE DEFAULT 0
);

CREATE TABLE Usuarios (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    NombreCompleto TEXT COLLATE NOCASE,
    Usuario TEXT COLLATE NOCASE,
    Clave TEXT COLLATE NOCASE
);

-- SAT catalogues -----------------------------------------------------------------------------

CREATE TABLE c_Bancos (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Banco TEXT COLLATE NOCASE);
CREATE TABLE c_CP (Id INTEGER PRIMARY KEY AUTOINCREMENT, CP TEXT COLLATE NOCASE, Estado TEXT COLLATE NOCASE);
CREATE TABLE c_Claves_Productos_Servicios (Id INTEGER PRIMARY KEY AUTOINCREMENT, Clave TEXT COLLATE NOCASE, Descripcion TEXT COLLATE NOCASE);
CREATE TABLE c_Claves_Unidades_Medidas (Id INTEGER PRIMARY KEY AUTOINCREMENT, Clave TEXT COLLATE NOCASE, Nombre TEXT COLLATE NOCASE, Descripcion TEXT COLLATE NOCASE);
CREATE TABLE c_FormasDePago (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, FormaDePago TEXT COLLATE NOCASE, Bancarizado YESNO DEFAULT 0, Para_PPD YESNO DEFAULT 0);
CREATE TABLE c_Meses (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Descripcion TEXT COLLATE NOCASE);
CREATE TABLE c_Metodos_de_Pago (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Metodo TEXT COLLATE NOCASE, Genera_CxC YESNO DEFAULT 0);
CREATE TABLE c_Monedas (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Moneda TEXT COLLATE NOCASE, Decimales LONG DEFAULT 0, PorDefecto YESNO DEFAULT 0, Cotizacion DOUBLE DEFAULT 0);
CREATE TABLE c_ObjetoImp (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Descripcion TEXT COLLATE NOCASE);
CREATE TABLE c_Paises (Id INTEGER PRIMARY KEY AUTOINCREMENT, Pais TEXT COLLATE NOCASE, Descripcion TEXT COLLATE NOCASE, Agrupaciones TEXT COLLATE NOCASE);
CREATE TABLE c_Periodicidad (Id INTEGER PRIMARY KEY AUTOINCREMENT, Periodicidad TEXT COLLATE NOCASE, Descripcion TEXT COLLATE NOCASE);
CREATE TABLE c_RegimenFiscal (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Regimen TEXT COLLATE NOCASE);
CREATE TABLE c_Tipo_Relacion (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Relacion TEXT COLLATE NOCASE);
CREATE TABLE c_Uso_CFDI (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Uso TEXT COLLATE NOCASE, P_Fisica YESNO DEFAULT 0, P_Moral YESNO DEFAULT 0, Regimen_Receptor TEXT COLLATE NOCASE);

-- The user's own catalogues ------------------------------------------------------------------

CREATE TABLE Medidas (Id INTEGER PRIMARY KEY AUTOINCREMENT, Codigo TEXT COLLATE NOCASE, Medida TEXT COLLATE NOCASE);

CREATE TABLE Clientes (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Codigo TEXT COLLATE NOCASE,
    Nombre TEXT COLLATE NOCASE,
    RFC TEXT COLLATE NOCASE,
    NumRegIdTrib TEXT COLLATE NOCASE,
    ResidenciaFiscal TEXT COLLATE NOCASE,
    DomicilioFiscalReceptor TEXT COLLATE NOCASE,
    CP_DomicilioFiscalReceptor TEXT COLLATE NOCASE,
    Pais TEXT COLLATE NOCASE,
    Telefono TEXT COLLATE NOCASE,
    Celular TEXT COLLATE NOCASE,
    Email TEXT COLLATE NOCASE,
    Notas TEXT COLLATE NOCASE,
    Contacto TEXT COLLATE NOCASE,
    Id_Uso_CFDI LONG DEFAULT 0,
    Id_RegimenFiscal LONG DEFAULT 0,
    FechaAlta DATETIME DEFAULT (datetime('now', 'localtime'))
);

CREATE TABLE Conceptos (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Codigo TEXT COLLATE NOCASE,
    NoIdentificacion TEXT COLLATE NOCASE,
    ClaveProdServ TEXT COLLATE NOCASE,
    ClaveUnidad TEXT COLLATE NOCASE,
    Unidad TEXT COLLATE NOCASE,
    Concepto TEXT COLLATE NOCASE,
    CuentaPredial TEXT COLLATE NOCASE,
    ObjetoImp TEXT COLLATE NOCASE,
    PrecioSinImpuestos CURRENCY DEFAULT 0,
    IVA_Excento YESNO DEFAULT 0,
    Traslada_IVA YESNO DEFAULT 0,
    Retiene_IVA YESNO DEFAULT 0,
    Retiene_ISR YESNO DEFAULT 0,
    TasaOCUota_TrasladoIVA DOUBLE DEFAULT 0,
    TasaOCUota_RetensionIVA DOUBLE DEFAULT 0,
    TasaOCUota_Retension_ISR DOUBLE DEFAULT 0,
    PrecioUnitarioDeVenta CURRENCY DEFAULT 0
);

-- Invoices, credit notes and their lines ------------------------------------------------------

CREATE TABLE Facturas (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Id_Cliente LONG DEFAULT 0,
    Fecha DATETIME,
    Comprobante TEXT COLLATE NOCASE,
    Status TEXT COLLATE NOCASE,
    Serie TEXT COLLATE NOCASE,
    Folio LONG DEFAULT 0,
    SubTotal1 CURRENCY DEFAULT 0,
    Descuento CURRENCY DEFAULT 0,
    SubTotalFinal CURRENCY DEFAULT 0,
    IVA_Trasladado CURRENCY DEFAULT 0,
    IVA_Retenido CURRENCY DEFAULT 0,
    ISR_Retenido CURRENCY DEFAULT 0,
    Total CURRENCY DEFAULT 0,
    Pagado CURRENCY DEFAULT 0,
    Saldo CURRENCY DEFAULT 0,
    Notas TEXT COLLATE NOCASE,
    FormaPago TEXT COLLATE NOCASE,
    MetodoPago TEXT COLLATE NOCASE,
    Uso_Del_CFDI TEXT COLLATE NOCASE,
    CondicionesDePago TEXT COLLATE NOCASE,
    Moneda TEXT COLLATE NOCASE,
    Cotizacion DOUBLE DEFAULT 0,
    Archivo_txt TEXT COLLATE NOCASE,
    UUID TEXT COLLATE NOCASE,
    FechaTimbrado TEXT COLLATE NOCASE,
    RFCProvCertif TEXT COLLATE NOCASE,
    Leyenda TEXT COLLATE NOCASE,
    SelloCFD TEXT COLLATE NOCASE,
    NoCertificadoSAT TEXT COLLATE NOCASE,
    SelloSAT TEXT COLLATE NOCASE,
    CadenaOriginal TEXT COLLATE NOCASE,
    Cadena_Imagen_QR_Code TEXT COLLATE NOCASE,
    Archivo_XML BLOB
);

CREATE TABLE NotasDeCredito (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Id_Factura LONG DEFAULT 0,
    Tipo_Relacion TEXT COLLATE NOCASE,
    Fecha DATETIME,
    Comprobante TEXT COLLATE NOCASE,
    Status TEXT COLLATE NOCASE,
    Serie TEXT COLLATE NOCASE,
    Folio LONG DEFAULT 0,
    SubTotal1 CURRENCY DEFAULT 0,
    Descuento CURRENCY DEFAULT 0,
    SubTotalFinal CURRENCY DEFAULT 0,
    IVA_Trasladado CURRENCY DEFAULT 0,
    IVA_Retenido CURRENCY DEFAULT 0,
    ISR_Retenido CURRENCY DEFAULT 0,
    Total CURRENCY DEFAULT 0,
    Pagado CURRENCY DEFAULT 0,
    Saldo CURRENCY DEFAULT 0,
    Notas TEXT COLLATE NOCASE,
    FormaPago TEXT COLLATE NOCASE,
    MetodoPago TEXT COLLATE NOCASE,
    Uso_Del_CFDI TEXT COLLATE NOCASE,
    CondicionesDePago TEXT COLLATE NOCASE,
    Moneda TEXT COLLATE NOCASE,
    Cotizacion DOUBLE DEFAULT 0,
    Archivo_txt TEXT COLLATE NOCASE,
    UUID TEXT COLLATE NOCASE,
    FechaTimbrado TEXT COLLATE NOCASE,
    RFCProvCertif TEXT COLLATE NOCASE,
    Leyenda TEXT COLLATE NOCASE,
    SelloCFD TEXT COLLATE NOCASE,
    NoCertificadoSAT TEXT COLLATE NOCASE,
    SelloSAT TEXT COLLATE NOCASE,
    CadenaOriginal TEXT COLLATE NOCASE,
    Cadena_Imagen_QR_Code TEXT COLLATE NOCASE,
    Archivo_XML BLOB
);

CREATE TABLE Facturas_Conceptos (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Id_Factura LONG DEFAULT 0,
    Codigo TEXT COLLATE NOCASE,
    NoIdentificacion TEXT COLLATE NOCASE,
    ClaveProdServ TEXT COLLATE NOCASE,
    ClaveUnidad TEXT COLLATE NOCASE,
    UnidadMedida TEXT COLLATE NOCASE,
    Concepto TEXT COLLATE NOCASE,
    ObjImponible TEXT COLLATE NOCASE,
    PrecioUnitario CURRENCY DEFAULT 0,
    Cantidad DOUBLE DEFAULT 0,
    SubTotal1 CURRENCY DEFAULT 0,
    Descuento CURRENCY DEFAULT 0,
    SubTotalFinal CURRENCY DEFAULT 0,
    IVA_Trasladado CURRENCY DEFAULT 0,
    IVA_Retenido CURRENCY DEFAULT 0,
    ISR_Retenido CURRENCY DEFAULT 0,
    TotalFinal CURRENCY DEFAULT 0,
    Tasa_IVA_Trasladado DOUBLE DEFAULT 0,
    Tasa_IVA_Retenido DOUBLE DEFAULT 0,
    Tasa_ISR_Retenido DOUBLE DEFAULT 0,
    Base_IVA_Trasladado CURRENCY DEFAULT 0,
    Base_IVA_Retenido CURRENCY DEFAULT 0,
    Base_ISR_Retenido CURRENCY DEFAULT 0,
    Traslada_IVA YESNO DEFAULT 0,
    Retiene_IVA YESNO DEFAULT 0,
    Retiene_ISR YESNO DEFAULT 0,
    IVA_Exento YESNO DEFAULT 0
);

CREATE TABLE NotasDeCredito_Conceptos (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Id_NotaDeCredito LONG DEFAULT 0,
    Codigo TEXT COLLATE NOCASE,
    NoIdentificacion TEXT COLLATE NOCASE,
    ClaveProdServ TEXT COLLATE NOCASE,
    ClaveUnidad TEXT COLLATE NOCASE,
    UnidadMedida TEXT COLLATE NOCASE,
    Concepto TEXT COLLATE NOCASE,
    ObjImponible TEXT COLLATE NOCASE,
    PrecioUnitario CURRENCY DEFAULT 0,
    Cantidad DOUBLE DEFAULT 0,
    SubTotal1 CURRENCY DEFAULT 0,
    Descuento CURRENCY DEFAULT 0,
    SubTotalFinal CURRENCY DEFAULT 0,
    IVA_Trasladado CURRENCY DEFAULT 0,
    IVA_Retenido CURRENCY DEFAULT 0,
    ISR_Retenido CURRENCY DEFAULT 0,
    TotalFinal CURRENCY DEFAULT 0,
    Tasa_IVA_Trasladado DOUBLE DEFAULT 0,
    Tasa_IVA_Retenido DOUBLE DEFAULT 0,
    Tasa_ISR_Retenido DOUBLE DEFAULT 0,
    Base_IVA_Trasladado CURRENCY DEFAULT 0,
    Base_IVA_Retenido CURRENCY DEFAULT 0,
    Base_ISR_Retenido CURRENCY DEFAULT 0,
    Traslada_IVA YESNO DEFAULT 0,
    Retiene_IVA YESNO DEFAULT 0,
    Retiene_ISR YESNO DEFAULT 0,
    IVA_Exento YESNO DEFAULT 0
);

CREATE TABLE Fact_ResumenImpuestos (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Id_Factura LONG DEFAULT 0,
    Impuesto TEXT COLLATE NOCASE,
    Tras_Ret TEXT COLLATE NOCASE,
    Tasa DOUBLE DEFAULT 0,
    Base CURRENCY DEFAULT 0,
    Total_Impuestos CURRENCY DEFAULT 0
);

CREATE TABLE Facturas_Relaciones (Id INTEGER PRIMARY KEY AUTOINCREMENT, Id_Factura LONG DEFAULT 0, TipoRelacion TEXT COLLATE NOCASE);
CREATE TABLE Facturas_Relaciones_Detalles (Id INTEGER PRIMARY KEY AUTOINCREMENT, Id_Facturas_Relaciones LONG DEFAULT 0, Id_Factura LONG DEFAULT 0);

-- Payment complements (REP) -------------------------------------------------------------------

CREATE TABLE ComplementosPagos (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Id_Cliente LONG DEFAULT 0,
    Fecha DATETIME,
    Comprobante TEXT COLLATE NOCASE,
    Serie TEXT COLLATE NOCASE,
    Folio LONG DEFAULT 0,
    Notas TEXT COLLATE NOCASE,
    status TEXT COLLATE NOCASE,
    Id_FormaDePago LONG DEFAULT 0,
    Moneda TEXT COLLATE NOCASE,
    TipoDeCambio DOUBLE DEFAULT 0,
    Monto CURRENCY DEFAULT 0,
    NumOperacion TEXT COLLATE NOCASE,
    RfcEmisorCtaOrd TEXT COLLATE NOCASE,
    NomBancoOrdExt TEXT COLLATE NOCASE,
    CtaOrdenante TEXT COLLATE NOCASE,
    RfcEmisorCtaBen TEXT COLLATE NOCASE,
    CtaBeneficiario TEXT COLLATE NOCASE,
    TipoCadPago TEXT COLLATE NOCASE,
    CertPago TEXT COLLATE NOCASE,
    CadPago TEXT COLLATE NOCASE,
    SelloPago TEXT COLLATE NOCASE,
    Uso_Del_CFDI TEXT COLLATE NOCASE,
    Archivo_txt TEXT COLLATE NOCASE,
    UUID TEXT COLLATE NOCASE,
    FechaTimbrado TEXT COLLATE NOCASE,
    CadenaOriginal TEXT COLLATE NOCASE,
    SelloCFD TEXT COLLATE NOCASE,
    RFCProvCertif TEXT COLLATE NOCASE,
    SelloSAT TEXT COLLATE NOCASE,
    NumCertificadoSAT TEXT COLLATE NOCASE,
    TotalRetencionesIVA CURRENCY DEFAULT 0,
    TotalRetencionesISR CURRENCY DEFAULT 0,
    TotalTrasladosBaseIVA16 CURRENCY DEFAULT 0,
    TotalTrasladosImpuestoIVA16 CURRENCY DEFAULT 0,
    TotalTrasladosBaseIVA8 CURRENCY DEFAULT 0,
    TotalTrasladosImpuestoIVA8 CURRENCY DEFAULT 0,
    TotalTrasladosBaseIVA0 CURRENCY DEFAULT 0,
    TotalTrasladosImpuestoIVA0 CURRENCY DEFAULT 0,
    TotalTrasladosBaseIVAExento CURRENCY DEFAULT 0,
    Cadena_Imagen_QR_Code TEXT COLLATE NOCASE,
    Archivo_xml BLOB
);

CREATE TABLE ComplementoPagos_Detalles (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Id_ComplementoPago LONG DEFAULT 0,
    Id_Factura LONG DEFAULT 0,
    NumParcialidad LONG DEFAULT 0,
    UUID TEXT COLLATE NOCASE,
    Serie TEXT COLLATE NOCASE,
    Folio LONG DEFAULT 0,
    Fecha DATETIME,
    Total CURRENCY DEFAULT 0,
    Moneda TEXT COLLATE NOCASE,
    Cot DOUBLE DEFAULT 0,
    SaldoAnterior CURRENCY DEFAULT 0,
    SaldoPagado CURRENCY DEFAULT 0,
    SaldoInsoluto CURRENCY DEFAULT 0,
    ImporteCobrado CURRENCY DEFAULT 0
);

CREATE TABLE ComplementoPago_Relaciones (Id INTEGER PRIMARY KEY AUTOINCREMENT, Id_ComplementoPago_Padre LONG DEFAULT 0, Id_ComplementoPago_Hijo LONG DEFAULT 0);

-- Saved queries that the Datos classes read as tables -------------------------------------------

CREATE VIEW ConceptosOrdenados AS
    SELECT * FROM Conceptos ORDER BY Codigo, Concepto;

CREATE VIEW TodosLosComprobantes AS
    SELECT Facturas.Id, Facturas.Id_Cliente, Facturas.Fecha, Facturas.Comprobante, Facturas.Status, Clientes.RFC, Clientes.Nombre,
           ifnull(Facturas.Serie, '') || Facturas.Folio AS Folio, Facturas.Moneda, Facturas.Cotizacion, Facturas.Total
      FROM Facturas INNER JOIN Clientes ON Clientes.Id = Facturas.Id_Cliente
    UNION ALL
    SELECT NotasDeCredito.Id, Facturas.Id_Cliente, NotasDeCredito.Fecha, NotasDeCredito.Comprobante, NotasDeCredito.Status, Clientes.RFC, Clientes.Nombre,
           ifnull(NotasDeCredito.Serie, '') || NotasDeCredito.Folio, NotasDeCredito.Moneda, NotasDeCredito.Cotizacion, NotasDeCredito.Total
      FROM (NotasDeCredito INNER JOIN Facturas ON Facturas.Id = NotasDeCredito.Id_Factura) INNER JOIN Clientes ON Clientes.Id = Facturas.Id_Cliente
    UNION ALL
    SELECT ComplementosPagos.Id, ComplementosPagos.Id_Cliente, ComplementosPagos.Fecha, ComplementosPagos.Comprobante, ComplementosPagos.status, Clientes.RFC, Clientes.Nombre,
           ifnull(ComplementosPagos.Serie, '') || ComplementosPagos.Folio, ComplementosPagos.Moneda, ComplementosPagos.TipoDeCambio, ComplementosPagos.Monto
      FROM ComplementosPagos INNER JOIN Clientes ON Clientes.Id = ComplementosPagos.Id_Cliente
    ORDER BY 3;

CREATE VIEW CobrosRealizados AS
    SELECT Id, Fecha, Comprobante, ifnull(Serie, '') || Folio AS Folio, status AS Status, Monto AS Total
      FROM ComplementosPagos
     ORDER BY Fecha;

-- Seed rows -------------------------------------------------------------------------------------

INSERT INTO Config (Id, General_Status, ComprobantesPorListar, Habilitar_Resumen_Impuestos_Conceptos) VALUES (1, 'DEMO', 'TODOS', 0);

INSERT INTO Folios (Id, UltimoFolioNotaDeVenta, UltimoFolioFactura, UltimoFolioNotaCredito, UltimoFolioComplementoPago, SerieNotaDeVenta, SerieFactura, SerieNotaCredito, SerieComplementoPago)
    VALUES (1, 0, 0, 0, 0, 'NV', 'A', 'NC', 'P');

INSERT INTO TasasOCUotas_Default (Id, Traslado_IVA, Retension_IVA, Retension_ISR, Traslado_IEPS, Retension_IEPS) VALUES (1, 0.16, 0.106667, 0.10, 0, 0);

-- Passwords are kept as typed; admin/admin alone means no log-in is asked (D_Usuarios.PedirPassword).
INSERT INTO Usuarios (Id, NombreCompleto, Usuario, Clave) VALUES (1, 'Administrador', 'admin', 'admin');

-- c_RegimenFiscal: 601 first, since demo mode sets the emitter's Id_RegimenFiscal to 1.
INSERT INTO c_RegimenFiscal (Codigo, Regimen) VALUES
    ('601', 'General de Ley Personas Morales'),
    ('603', 'Personas Morales con Fines no Lucrativos'),
    ('605', 'Sueldos y Salarios e Ingresos Asimilados a Salarios'),
    ('606', 'Arrendamiento'),
    ('607', 'Régimen de Enajenación o Adquisición de Bienes'),
    ('608', 'Demás ingresos'),
    ('610', 'Residentes en el Extranjero sin Establecimiento Permanente en México'),
    ('611', 'Ingresos por Dividendos (socios y accionistas)'),
    ('612', 'Personas Físicas con Actividades Empresariales y Profesionales'),
    ('614', 'Ingresos por intereses'),
    ('615', 'Régimen de los ingresos por obtención de premios'),
    ('616', 'Sin obligaciones fiscales'),
    ('620', 'Sociedades Cooperativas de Producción que optan por diferir sus ingresos'),
    ('621', 'Incorporación Fiscal'),
    ('622', 'Actividades Agrícolas, Ganaderas, Silvícolas y Pesqueras'),
    ('623', 'Opcional para Grupos de Sociedades'),
    ('624', 'Coordinados'),
    ('625', 'Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas'),
    ('626', 'Régimen Simplificado de Confianza');

INSERT INTO c_Periodicidad (Periodicidad, Descripcion) VALUES
    ('01', 'Diario'), ('02', 'Semanal'), ('03', 'Quincenal'), ('04', 'Mensual'), ('05', 'Bimestral');

INSERT INTO Emisor (Id, Id_RegimenFiscal, Nombre, RFC, DomicilioFiscal, Pais, CP, Email, Telefonos, Logo, Archivo_CER, Archivo_KEY, Clave_Privada,
                    Nombre_Comercial, Leyenda_Comercial, Path_Comprobantes_Timbrados, FacAtrAdquierente, Id_Periodicidad)
    VALUES (1, 1, 'ESCUELA KEMPER URGATE SA DE CV', 'EKU9003173C9', 'AV. EJEMPLO Nº EXT. 100 - COLONIA CENTRO - CIUDAD EJEMPLO - ESTADO EJEMPLO.',
            'MÉXICO', '26015', '', '(555) 000 000', '', '', '', '', 'ESCUELA KEMPER URGATE', '', '', '', 4);

-- c_FormaPago: Para_PPD marks the form a PPD invoice takes (99 Por definir).
INSERT INTO c_FormasDePago (Codigo, FormaDePago, Bancarizado, Para_PPD) VALUES
    ('01', 'Efectivo', 0, 0),
    ('02', 'Cheque nominativo', 1, 0),
    ('03', 'Transferencia electrónica de fondos', 1, 0),
    ('04', 'Tarjeta de crédito', 1, 0),
    ('05', 'Monedero electrónico', 1, 0),
    ('06', 'Dinero electrónico', 1, 0),
    ('08', 'Vales de despensa', 0, 0),
    ('12', 'Dación en pago', 0, 0),
    ('13', 'Pago por subrogación', 0, 0),
    ('14', 'Pago por consignación', 0, 0),
    ('15', 'Condonación', 0, 0),
    ('17', 'Compensación', 0, 0),
    ('23', 'Novación', 0, 0),
    ('24', 'Confusión', 0, 0),
    ('25', 'Remisión de deuda', 0, 0),
    ('26', 'Prescripción o caducidad', 0, 0),
    ('27', 'A satisfacción del acreedor', 0, 0),
    ('28', 'Tarjeta de débito', 1, 0),
    ('29', 'Tarjeta de servicios', 1, 0),
    ('30', 'Aplicación de anticipos', 0, 0),
    ('31', 'Intermediario pagos', 0, 0),
    ('99', 'Por definir', 0, 1);

-- c_MetodoPago: Genera_CxC marks the method that leaves a balance to collect.
INSERT INTO c_Metodos_de_Pago (Codigo, Metodo, Genera_CxC) VALUES
    ('PUE', 'Pago en una sola exhibición', 0),
    ('PPD', 'Pago en parcialidades o diferido', 1);

-- c_Moneda: MXN is the default currency.
INSERT INTO c_Monedas (Codigo, Moneda, Decimales, PorDefecto, Cotizacion) VALUES
    ('MXN', 'Peso Mexicano', 2, 1, 1),
    ('USD', 'Dólar americano', 2, 0, 17.5),
    ('EUR', 'Euro', 2, 0, 19),
    ('XXX', 'Los códigos asignados para las transacciones en que intervenga ninguna moneda', 0, 0, 1);

INSERT INTO c_Uso_CFDI (Codigo, Uso, P_Fisica, P_Moral, Regimen_Receptor) VALUES
    ('G01', 'Adquisición de mercancías', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('G02', 'Devoluciones, descuentos o bonificaciones', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('G03', 'Gastos en general', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('I01', 'Construcciones', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('I02', 'Mobiliario y equipo de oficina por inversiones', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('I03', 'Equipo de transporte', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('I04', 'Equipo de computo y accesorios', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('I05', 'Dados, troqueles, moldes, matrices y herramental', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('I06', 'Comunicaciones telefónicas', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('I07', 'Comunicaciones satelitales', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('I08', 'Otra maquinaria y equipo', 1, 1, '601, 603, 606, 612, 620, 621, 622, 623, 624, 625, 626'),
    ('D01', 'Honorarios médicos, dentales y gastos hospitalarios', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D02', 'Gastos médicos por incapacidad o discapacidad', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D03', 'Gastos funerales', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D04', 'Donativos', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D05', 'Intereses reales efectivamente pagados por créditos hipotecarios (casa habitación)', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D06', 'Aportaciones voluntarias al SAR', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D07', 'Primas por seguros de gastos médicos', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D08', 'Gastos de transportación escolar obligatoria', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D09', 'Depósitos en cuentas para el ahorro, primas que tengan como base planes de pensiones', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('D10', 'Pagos por servicios educativos (colegiaturas)', 1, 0, '605, 606, 607, 608, 611, 612, 614, 615, 625'),
    ('S01', 'Sin efectos fiscales', 1, 1, '601, 603, 605, 606, 607, 608, 610, 611, 612, 614, 615, 616, 620, 621, 622, 623, 624, 625, 626'),
    ('CP01', 'Pagos', 1, 1, '601, 603, 605, 606, 607, 608, 610, 611, 612, 614, 615, 616, 620, 621, 622, 623, 624, 625, 626'),
    ('CN01', 'Nómina', 1, 0, '605');

INSERT INTO c_ObjetoImp (Codigo, Descripcion) VALUES
    ('01', 'No objeto de impuesto'),
    ('02', 'Sí objeto de impuesto'),
    ('03', 'Sí objeto del impuesto y no obligado al desglose'),
    ('04', 'Sí objeto del impuesto y no causa impuesto'),
    ('05', 'Sí objeto del impuesto, IVA crédito PODEBI');

INSERT INTO c_Tipo_Relacion (Codigo, Relacion) VALUES
    ('01', 'Nota de crédito de los documentos relacionados'),
    ('02', 'Nota de débito de los documentos relacionados'),
    ('03', 'Devolución de mercancía sobre facturas o traslados previos'),
    ('04', 'Sustitución de los CFDI previos'),
    ('05', 'Traslados de mercancías facturados previamente'),
    ('06', 'Factura generada por los traslados previos'),
    ('07', 'CFDI por aplicación de anticipo');

INSERT INTO c_Meses (Codigo, Descripcion) VALUES
    ('01', 'Enero'), ('02', 'Febrero'), ('03', 'Marzo'), ('04', 'Abril'), ('05', 'Mayo'), ('06', 'Junio'),
    ('07', 'Julio'), ('08', 'Agosto'), ('09', 'Septiembre'), ('10', 'Octubre'), ('11', 'Noviembre'), ('12', 'Diciembre'),
    ('13', 'Enero-Febrero'), ('14', 'Marzo-Abril'), ('15', 'Mayo-Junio'), ('16', 'Julio-Agosto'),
    ('17', 'Septiembre-Octubre'), ('18', 'Noviembre-Diciembre');

INSERT INTO c_Claves_Productos_Servicios (Clave, Descripcion) VALUES
    ('01010101', 'No existe en el catálogo'),
    ('84111506', 'Servicios de facturación'),
    ('80131502', 'Arrendamiento de propiedad comercial'),
    ('43211503', 'Computadores notebook'),
    ('43211507', 'Computadores de escritorio'),
    ('78101802', 'Servicios transporte de carga por carretera (en camión) a nivel regional y nacional');

INSERT INTO c_Claves_Unidades_Medidas (Clave, Nombre, Descripcion) VALUES
    ('H87', 'Pieza', 'Número de piezas'),
    ('E48', 'Unidad de servicio', 'Unidad de servicio'),
    ('ACT', 'Actividad', 'Unidad de actividad'),
    ('KGM', 'Kilogramo', 'Kilogramo'),
    ('LTR', 'Litro', 'Litro'),
    ('MTR', 'Metro', 'Metro'),
    ('XBX', 'Caja', 'Caja'),
    ('DAY', 'Día', 'Día'),
    ('HUR', 'Hora', 'Hora'),
    ('MON', 'Mes', 'Mes');

INSERT INTO c_Paises (Pais, Descripcion, Agrupaciones) VALUES
    ('MEX', 'México', ''),
    ('USA', 'Estados Unidos (los)', 'TLCAN'),
    ('CAN', 'Canadá', 'TLCAN'),
    ('ESP', 'España', 'Unión Europea'),
    ('DEU', 'Alemania', 'Unión Europea'),
    ('FRA', 'Francia', 'Unión Europea'),
    ('GTM', 'Guatemala', ''),
    ('CHN', 'China', '');

INSERT INTO c_Bancos (Codigo, Banco) VALUES
    ('002', 'BANAMEX'), ('006', 'BANCOMEXT'), ('012', 'BBVA BANCOMER'), ('014', 'SANTANDER'), ('021', 'HSBC'),
    ('030', 'BAJIO'), ('036', 'INBURSA'), ('044', 'SCOTIABANK'), ('058', 'BANREGIO'), ('072', 'BANORTE'),
    ('127', 'AZTECA'), ('137', 'BANCOPPEL');

INSERT INTO c_CP (CP, Estado) VALUES
    ('26015', 'COA'), ('01000', 'CMX'), ('06000', 'CMX'), ('44100', 'JAL'), ('64000', 'NLE'), ('72000', 'PUE'), ('97000', 'YUC');

INSERT INTO Medidas (Codigo, Medida) VALUES
    ('PZA', 'Pieza'), ('SERV', 'Servicio'), ('KG', 'Kilogramo'), ('LT', 'Litro'), ('CAJA', 'Caja');

-- Demo customers (the two RFCs that N_ReiniciarBD removes on activation) and the general public.
INSERT INTO Clientes (Codigo, Nombre, RFC, NumRegIdTrib, ResidenciaFiscal, DomicilioFiscalReceptor, CP_DomicilioFiscalReceptor, Pais, Telefono, Celular, Email, Notas, Contacto, Id_Uso_CFDI, Id_RegimenFiscal) VALUES
    ('C001', 'EMPRESA DEMO SA DE CV', 'EMP010101AB1', '', '', 'CALLE UNO 10, CENTRO', '26015', 'MEX', '', '', '', 'Cliente de demostración', '',
        (SELECT Id FROM c_Uso_CFDI WHERE Codigo = 'G03'), (SELECT Id FROM c_RegimenFiscal WHERE Codigo = '601')),
    ('C002', 'JUAN PEREZ DEMO', 'PERE800101AB2', '', '', 'CALLE DOS 20, CENTRO', '26015', 'MEX', '', '', '', 'Cliente de demostración', '',
        (SELECT Id FROM c_Uso_CFDI WHERE Codigo = 'G03'), (SELECT Id FROM c_RegimenFiscal WHERE Codigo = '612')),
    ('C003', 'PUBLICO EN GENERAL', 'XAXX010101000', '', '', '', '26015', 'MEX', '', '', '', '', '',
        (SELECT Id FROM c_Uso_CFDI WHERE Codigo = 'S01'), (SELECT Id FROM c_RegimenFiscal WHERE Codigo = '616'));

INSERT INTO Conceptos (Codigo, NoIdentificacion, ClaveProdServ, ClaveUnidad, Unidad, Concepto, CuentaPredial, ObjetoImp, PrecioSinImpuestos,
                       IVA_Excento, Traslada_IVA, Retiene_IVA, Retiene_ISR, TasaOCUota_TrasladoIVA, TasaOCUota_RetensionIVA, TasaOCUota_Retension_ISR, PrecioUnitarioDeVenta) VALUES
    ('SERV01', 'SERV01', '84111506', 'E48', 'Servicio', 'Servicio de ejemplo', '', '02', 100, 0, 1, 0, 0, 0.16, 0, 0, 116);

COMMIT;
