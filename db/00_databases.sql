-- The databases of the suite and the user the settings file (framework/Config99.xml) signs in with.
CREATE DATABASE IF NOT EXISTS Estuder;
CREATE DATABASE IF NOT EXISTS eBook;
CREATE DATABASE IF NOT EXISTS Pass;
CREATE DATABASE IF NOT EXISTS Guardata;
CREATE USER IF NOT EXISTS 'lorvavex'@'127.0.0.1' IDENTIFIED BY 'lorvavex';
CREATE USER IF NOT EXISTS 'lorvavex'@'localhost' IDENTIFIED BY 'lorvavex';
GRANT ALL PRIVILEGES ON *.* TO 'lorvavex'@'127.0.0.1' WITH GRANT OPTION;
GRANT ALL PRIVILEGES ON *.* TO 'lorvavex'@'localhost' WITH GRANT OPTION;
FLUSH PRIVILEGES;
