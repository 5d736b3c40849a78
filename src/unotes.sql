-- Schema of the unotes database. The column order of etudiant and notes is the one the pages
-- read by position (see ReloadI and ReloadN); dates are stored as the text the pages make.
CREATE TABLE user (
    USERNAME VARCHAR(100),
    PASSWORD VARCHAR(100)
);

CREATE TABLE etudiant (
    ID INT AUTO_INCREMENT PRIMARY KEY,
    NOM VARCHAR(100),
    PRENOM VARCHAR(100),
    NAISSANCE VARCHAR(50),
    LIEU VARCHAR(100),
    PARCOURS VARCHAR(100),
    NIVEAU VARCHAR(50),
    SPECIALITE VARCHAR(100),
    INSCRIT VARCHAR(50),
    IMAGE TEXT
);

CREATE TABLE notes (
    ID_NOTE INT AUTO_INCREMENT PRIMARY KEY,
    DEVOIR INT,
    EXAMEN INT,
    MOYENNE INT,
    ID_ETUDIANT INT,
    ECUE VARCHAR(100)
);
