#!/usr/bin/env bash
# Starts this machine's PostgreSQL on 127.0.0.1 with the role rda (password rda) and the database
# rdatest, and lays its test data anew. The Remote Data Access stand-in reaches it (see README).
set -euo pipefail
V=$(ls /usr/lib/postgresql | sort -n | tail -1)
pg_lsclusters -h | grep -q "^$V main " || pg_createcluster "$V" main >/dev/null
echo "listen_addresses = '127.0.0.1'" > /etc/postgresql/$V/main/conf.d/listen.conf
pg_ctlcluster "$V" main status >/dev/null 2>&1 || pg_ctlcluster "$V" main start
for i in $(seq 30); do su postgres -c "psql -qAtc 'select 1'" >/dev/null 2>&1 && break; sleep 1; done
su postgres -c "psql -qv ON_ERROR_STOP=1" <<'SQL'
SELECT 'CREATE ROLE rda LOGIN PASSWORD ''rda''' WHERE NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname = 'rda')\gexec
SELECT 'CREATE DATABASE rdatest OWNER rda' WHERE NOT EXISTS (SELECT 1 FROM pg_database WHERE datname = 'rdatest')\gexec
SQL
PGPASSWORD=rda psql -qh 127.0.0.1 -U rda -d rdatest -v ON_ERROR_STOP=1 <<'SQL'
SET client_min_messages = warning;
DROP TABLE IF EXISTS clientes, pedidos;
CREATE TABLE clientes (id int PRIMARY KEY, codigo bigint, nome varchar(40), obs text,
  saldo numeric(12,2), taxa double precision, ativo boolean, criado timestamp, foto bytea);
INSERT INTO clientes VALUES
 (1, 9000000001, 'Ana', 'primeira', 1234.56, 0.5, true, '2024-01-02 03:04:05', '\x0102ff'),
 (2, NULL, 'Bruno', NULL, NULL, NULL, false, NULL, NULL),
 (3, -5, 'Célia', repeat('x', 5000), -0.01, 1e300, NULL, '1999-12-31 23:59:59', '\x');
CREATE TABLE pedidos (num serial PRIMARY KEY, cliente int, qtd smallint, preco real, quando date);
INSERT INTO pedidos (cliente, qtd, preco, quando) VALUES (1, 2, 9.5, '2024-05-01'), (3, NULL, NULL, NULL);
SQL
