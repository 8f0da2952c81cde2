-- The program's tables, in their plainest form. DBO creates each one that is missing; one
-- CREATE TABLE a statement, statements end with a semicolon at the end of a line.
CREATE TABLE pbs_USERS (user_code varchar(30) PRIMARY KEY, password_hash varchar(64) NOT NULL DEFAULT '', role_id varchar(30) NOT NULL DEFAULT '', lang varchar(10) NOT NULL DEFAULT '', empl_code varchar(30) NOT NULL DEFAULT '', email varchar(100) NOT NULL DEFAULT '', never_login boolean NOT NULL DEFAULT true, default_dashboard varchar(30) NOT NULL DEFAULT '', default_db varchar(10) NOT NULL DEFAULT '', pwd_changed timestamp NOT NULL DEFAULT now());
CREATE TABLE pbs_ROLES (role_id varchar(30) PRIMARY KEY, is_admin boolean NOT NULL DEFAULT false, default_dashboard varchar(30) NOT NULL DEFAULT '');
CREATE TABLE pbs_ROLE_PERMS (role_id varchar(30) NOT NULL, perm_key varchar(100) NOT NULL, PRIMARY KEY (role_id, perm_key));
CREATE TABLE pbs_INSTAL (inst_key varchar(100) PRIMARY KEY, inst_value text NOT NULL DEFAULT '');
CREATE TABLE pbs_RFMSC (code varchar(30) PRIMARY KEY, descriptn varchar(200) NOT NULL DEFAULT '');
CREATE TABLE pbs_ALOG (log_id serial PRIMARY KEY, log_time timestamp NOT NULL DEFAULT now(), user_code varchar(30) NOT NULL DEFAULT '', log_type varchar(30) NOT NULL DEFAULT '', log_key varchar(100) NOT NULL DEFAULT '', msg text NOT NULL DEFAULT '', activity varchar(30) NOT NULL DEFAULT '', dtb varchar(10) NOT NULL DEFAULT '');
CREATE TABLE pbs_UTR (utr_id serial PRIMARY KEY, event_time timestamp NOT NULL DEFAULT now(), user_code varchar(30) NOT NULL DEFAULT '', event varchar(20) NOT NULL DEFAULT '', detail varchar(200) NOT NULL DEFAULT '', host varchar(100) NOT NULL DEFAULT '');
CREATE TABLE pbs_UMR (user_code varchar(30) NOT NULL, module_key varchar(100) NOT NULL, reg_time timestamp NOT NULL DEFAULT now(), PRIMARY KEY (user_code, module_key));
CREATE TABLE pbs_DB (db_code varchar(10) PRIMARY KEY, descriptn varchar(200) NOT NULL DEFAULT '', home_db varchar(30) NOT NULL DEFAULT '');
CREATE TABLE pbs_LDG (db_code varchar(10) NOT NULL, ldg_code varchar(10) NOT NULL, descriptn varchar(200) NOT NULL DEFAULT '', PRIMARY KEY (db_code, ldg_code));
CREATE TABLE pbs_VOCA (voca_key varchar(400) NOT NULL, lang varchar(10) NOT NULL, voca_text text NOT NULL DEFAULT '', PRIMARY KEY (voca_key, lang));
CREATE TABLE pbs_PBF (pbf_code varchar(30) PRIMARY KEY, pbf_text varchar(200) NOT NULL DEFAULT '', tooltips varchar(400) NOT NULL DEFAULT '', parent_code varchar(30) NOT NULL DEFAULT '', function_tree boolean NOT NULL DEFAULT true, content text NOT NULL DEFAULT '');
CREATE TABLE pbs_DBL (dbl_id varchar(30) PRIMARY KEY, dbl_text varchar(200) NOT NULL DEFAULT '', link_text varchar(30) NOT NULL DEFAULT '', descriptn varchar(400) NOT NULL DEFAULT '', color varchar(20) NOT NULL DEFAULT 'Black', entity varchar(10) NOT NULL DEFAULT '', parent_dbl varchar(30) NOT NULL DEFAULT '', hide boolean NOT NULL DEFAULT false);
CREATE TABLE pbs_LOOKUP (category varchar(30) NOT NULL, code varchar(30) NOT NULL, descriptn varchar(200) NOT NULL DEFAULT '', suspense varchar(1) NOT NULL DEFAULT '', PRIMARY KEY (category, code));
CREATE TABLE pbs_WFT (task_id serial PRIMARY KEY, user_code varchar(30) NOT NULL DEFAULT '', tag varchar(30) NOT NULL DEFAULT '', status varchar(10) NOT NULL DEFAULT 'PEN', descriptn varchar(400) NOT NULL DEFAULT '', created timestamp NOT NULL DEFAULT now());
CREATE TABLE pbs_BATCHNO (db_code varchar(10) NOT NULL, batch_key varchar(30) NOT NULL, last_no integer NOT NULL DEFAULT 0, PRIMARY KEY (db_code, batch_key));
