CREATE TABLE rep_tipoCampoReporte (
    id_tipoCampoReporte serial PRIMARY KEY,
    tipoCampoReporte varchar(50) NOT NULL
);
INSERT INTO rep_tipoCampoReporte (tipoCampoReporte) VALUES ('Texto'), ('Número'), ('Fecha'), ('Sí/No');

CREATE TABLE rep_campoReporte (
    id_campoReporte serial PRIMARY KEY,
    id_reporte integer NOT NULL,
    campoReporte varchar(50) NOT NULL,
    campoReporte_codigo varchar(50) NOT NULL,
    tabla varchar(50) NOT NULL,
    valorDefecto varchar(100) NOT NULL,
    esParametro boolean NOT NULL,
    esSerie boolean NOT NULL,
    id_tipoCampoReporte integer NOT NULL REFERENCES rep_tipoCampoReporte,
    active boolean NOT NULL,
    licencia varchar(50) NOT NULL,
    empresa varchar(50) NOT NULL,
    usuario integer NOT NULL
);
