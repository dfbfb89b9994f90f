-- HR database tables that the Data layer reads and writes. Plain SQL that runs on SQL Server and,
-- unchanged, on the SQLite-backed stand-in in stubs/SqlServer.

-- The company's publication key for the VELVALOR-BOLSA job bank.
CREATE TABLE velvalorbolsa (
    company INT NOT NULL PRIMARY KEY,
    keyPublication NVARCHAR(50) NOT NULL
);

-- Payroll (NOMINA) employees.
CREATE TABLE nomina (
    idempleado INT NOT NULL PRIMARY KEY,
    company INT NOT NULL,
    nombre NVARCHAR(150),
    rfc NVARCHAR(13),
    curp NVARCHAR(18)
);

-- HR personnel catalogue (RECURSOS HUMANOS).
CREATE TABLE rhpersonal (
    idcatalogo INT NOT NULL PRIMARY KEY,
    company INT NOT NULL,
    nombre NVARCHAR(60),
    paterno NVARCHAR(60),
    materno NVARCHAR(60),
    sexo NVARCHAR(1),
    edocivil NVARCHAR(1),
    domicilio NVARCHAR(150),
    colonia NVARCHAR(100),
    ciudad NVARCHAR(100),
    cp NVARCHAR(10),
    fchnac DATETIME,
    telefono NVARCHAR(30),
    nacionalidad NVARCHAR(50),
    rfc NVARCHAR(13),
    curp NVARCHAR(18),
    afiliacion NVARCHAR(20),
    email NVARCHAR(100),
    edonac INT
);

CREATE TABLE rhsolicitudes (
    idsolicitudes INT NOT NULL PRIMARY KEY,
    idcatalogo INT NOT NULL,
    religion NVARCHAR(50),
    fchtrabajo DATETIME,
    sueldo DECIMAL(12, 2),
    cartilla NVARCHAR(30),
    pasaporte NVARCHAR(30),
    licencia NVARCHAR(30),
    puesto NVARCHAR(100)
);

CREATE TABLE rhidiomas (
    ididioma INT NOT NULL PRIMARY KEY,
    idsolicitudes INT NOT NULL,
    instituto NVARCHAR(100),
    fchinicio DATETIME,
    fchtermino DATETIME,
    habla INT,
    escribe INT,
    lee INT,
    idioma NVARCHAR(50)
);

CREATE TABLE rhconocimientos (
    idconocimiento INT NOT NULL PRIMARY KEY,
    idcatalogo INT NOT NULL,
    porcentaje INT,
    conocimiento NVARCHAR(200),
    observaciones NVARCHAR(200)
);

CREATE TABLE rhexperiencialaboral (
    idexperiencia INT NOT NULL PRIMARY KEY,
    idsolicitudes INT NOT NULL,
    fchinicio DATETIME,
    fchtermino DATETIME,
    empresa NVARCHAR(100),
    domicilio NVARCHAR(150),
    telefono NVARCHAR(30),
    puesto NVARCHAR(100),
    ultimosueldo DECIMAL(12, 2),
    motivoseparacion NVARCHAR(200),
    jefe NVARCHAR(100),
    puestojefe NVARCHAR(100),
    web NVARCHAR(1)
);

CREATE TABLE rhestudios (
    idestudio INT NOT NULL PRIMARY KEY,
    escuela NVARCHAR(100),
    especialidad NVARCHAR(100),
    nivel NVARCHAR(50),
    idsolicitudes INT NOT NULL,
    certificado NVARCHAR(100),
    anioinicio INT,
    aniofin INT,
    poblacion NVARCHAR(100),
    documento NVARCHAR(100),
    tipoeducacion NVARCHAR(50),
    company INT NOT NULL
);
