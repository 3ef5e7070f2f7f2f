-- Empresas de ejemplo para probar el programa en este equipo, y el usuario con que lo consulta
-- (App.config). Se carga después de src/clientes.sql.
CREATE USER IF NOT EXISTS 'actualizador'@'127.0.0.1' IDENTIFIED BY 'actualizador';
GRANT SELECT ON clientes.* TO 'actualizador'@'127.0.0.1';

REPLACE INTO clientes.empresas VALUES
 (7, '76123456-0', '12345678-5', 'Comercial Ejemplo', '3307', TRUE, TRUE, TRUE,
  'smtp.ejemplo.cl', 'reloj@ejemplo.cl', 'clave-correo', '587', 'Entrada;Salida;Colación', '15', '5', '1'),
 (12, '77987654-3', '9876543-3', 'Panadería Sin Extras', '3308', FALSE, FALSE, FALSE,
  NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL);
