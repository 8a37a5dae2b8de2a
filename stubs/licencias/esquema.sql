-- Sustituto del servidor de licencias (MySQL) al que el programa se conecta como registro.example:
-- las bases de datos, tablas y columnas que el código consulta, en el orden en que las lee
-- (freeactiva es la columna 7 y versionliberada la 11 de licenciafree_*), y el usuario con que entra.
-- Es un sustituto que no concede nada: licenciaconcedidas y licenciaregistradas quedan vacías, así
-- que toda licencia PRO y todo registro se rechazan. La base ralterix, que el temporizador del
-- registro FREE nombra en sus consultas, muestra las mismas tablas que hps.
CREATE DATABASE IF NOT EXISTS hps;
CREATE TABLE IF NOT EXISTS hps.licenciafree_esp (
    id INT AUTO_INCREMENT PRIMARY KEY,
    fechaRegistro DATE,
    direccionIP VARCHAR(64),
    ciudad VARCHAR(100),
    pais VARCHAR(100),
    claveFREE VARCHAR(64),
    version VARCHAR(20),
    freeactiva INT,
    hdsn VARCHAR(100),
    nombrePC VARCHAR(100),
    idioma VARCHAR(20),
    versionliberada VARCHAR(20)
);
CREATE TABLE IF NOT EXISTS hps.licenciafree_rus LIKE hps.licenciafree_esp;
CREATE TABLE IF NOT EXISTS hps.licenciafree_eng LIKE hps.licenciafree_esp;
CREATE TABLE IF NOT EXISTS hps.licenciafree_ita LIKE hps.licenciafree_esp;
CREATE TABLE IF NOT EXISTS hps.licenciafree_fra LIKE hps.licenciafree_esp;
CREATE TABLE IF NOT EXISTS hps.licenciafree_fra_dupont LIKE hps.licenciafree_esp;
CREATE TABLE IF NOT EXISTS hps.licenciafree_fra_teltelio LIKE hps.licenciafree_esp;
CREATE TABLE IF NOT EXISTS hps.licenciafree_chino LIKE hps.licenciafree_esp;
CREATE TABLE IF NOT EXISTS hps.licenciafree_aleman LIKE hps.licenciafree_esp;
CREATE TABLE IF NOT EXISTS hps.licenciaregistradas (
    numeroLicencia VARCHAR(64),
    numeroClave VARCHAR(64),
    activa INT,
    fechaActivacion DATE,
    numeroVersion VARCHAR(20),
    hdsn VARCHAR(100),
    nombrePC VARCHAR(100)
);
CREATE TABLE IF NOT EXISTS hps.licenciaconcedidas (
    licenciaConcedidas VARCHAR(64)
);

CREATE DATABASE IF NOT EXISTS ralterix;
CREATE OR REPLACE VIEW ralterix.licenciafree_esp AS SELECT * FROM hps.licenciafree_esp;
CREATE OR REPLACE VIEW ralterix.licenciafree_rus AS SELECT * FROM hps.licenciafree_rus;
CREATE OR REPLACE VIEW ralterix.licenciafree_eng AS SELECT * FROM hps.licenciafree_eng;
CREATE OR REPLACE VIEW ralterix.licenciafree_ita AS SELECT * FROM hps.licenciafree_ita;
CREATE OR REPLACE VIEW ralterix.licenciafree_fra AS SELECT * FROM hps.licenciafree_fra;
CREATE OR REPLACE VIEW ralterix.licenciafree_fra_teltelio AS SELECT * FROM hps.licenciafree_fra_teltelio;
CREATE OR REPLACE VIEW ralterix.licenciafree_chino AS SELECT * FROM hps.licenciafree_chino;
CREATE OR REPLACE VIEW ralterix.licenciafree_aleman AS SELECT * FROM hps.licenciafree_aleman;

CREATE USER IF NOT EXISTS 'app_user'@'localhost' IDENTIFIED BY 'YOUR_DB_PASSWORD';
CREATE USER IF NOT EXISTS 'app_user'@'%' IDENTIFIED BY 'YOUR_DB_PASSWORD';
GRANT SELECT, INSERT, UPDATE ON hps.* TO 'app_user'@'localhost', 'app_user'@'%';
GRANT SELECT, INSERT, UPDATE ON ralterix.* TO 'app_user'@'localhost', 'app_user'@'%';
FLUSH PRIVILEGES;
