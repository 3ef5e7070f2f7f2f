-- Base de datos de clientes que consultan ConsultaDB y ConsultaDB2 (Module1).
CREATE DATABASE IF NOT EXISTS clientes;
USE clientes;

CREATE TABLE IF NOT EXISTS empresas (
    id_empresa INT PRIMARY KEY,
    rut VARCHAR(12) NOT NULL,
    rut_representante VARCHAR(12) NOT NULL,
    nombrecorto VARCHAR(60) NOT NULL,
    servidor VARCHAR(10) NOT NULL,
    activaTotem BOOLEAN NOT NULL DEFAULT FALSE,
    activaMonitor BOOLEAN NOT NULL DEFAULT FALSE,
    activaRelojControl BOOLEAN NOT NULL DEFAULT FALSE,
    rc_servidorCorreo VARCHAR(100),
    rc_cuentaCorreo VARCHAR(100),
    rc_claveCorreo VARCHAR(100),
    rc_puertoCorreo VARCHAR(10),
    rc_Turnos VARCHAR(100),
    rc_TmpVisible VARCHAR(10),
    rc_TmpEspaciado VARCHAR(10),
    rc_Impresion VARCHAR(10)
);
