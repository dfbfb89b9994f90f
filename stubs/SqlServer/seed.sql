-- Seed of the SQL Server stand-in's HR database. Company 6 publishes on the job bank under the
-- key that stubs/EmployeeBankWS/seed.sql uses; one payroll employee and one HR person of company 6
-- share the RFC or CURP of two of the job bank's applicants, so both refusals can be seen.
INSERT INTO velvalorbolsa (company, keyPublication) VALUES (6, 'QRX-0006-BOLSA');
INSERT INTO velvalorbolsa (company, keyPublication) VALUES (8, 'QRX-0008-BOLSA');

INSERT INTO nomina (idempleado, company, nombre, rfc, curp)
VALUES (1, 6, 'MARIO RUIZ LEON', 'RULM850312AB1', 'RULM850312HJCZNR01');

INSERT INTO rhpersonal (idcatalogo, company, nombre, paterno, materno, sexo, edocivil, domicilio, colonia, ciudad, cp, fchnac,
                        telefono, nacionalidad, rfc, curp, afiliacion, email, edonac)
VALUES (1, 6, 'ANA', 'TORRES', 'VEGA', 'F', 'C', 'AV. JUAREZ 200', 'CENTRO', 'GUADALAJARA', '44100', '1990-07-21 00:00:00',
        '3331234567', 'MEXICANA', 'TOVA900721QW3', 'TOVA900721MJCRGN04', '04169012345', 'ana.torres@correo.mx', 14);
