#!/usr/bin/env bash
# Sets up the stand-ins on a Debian machine, as root, and may be run again: Mono and Xvfb for
# Windows, MariaDB for SQL Server (database and user as App.config names them), and CUPS with
# CUPS-PDF as the default printer, whose jobs land as PDF files in ~/PDF/; Thai fonts, and Poppler
# to read the printed PDF files.
set -eu
cd "$(dirname "$0")/.."
export DEBIAN_FRONTEND=noninteractive
packages="mono-complete libgdiplus xvfb xauth mariadb-server cups printer-driver-cups-pdf poppler-utils fonts-thai-tlwg"
dpkg -s $packages >/dev/null 2>&1 || { apt-get update; apt-get install -y $packages; }
service mariadb start
service cups start
timeout 60 sh -c 'until lpstat -r >/dev/null 2>&1; do sleep 1; done'
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_noopt.ppd
lpadmin -d PDF
mariadb <<'SQL'
CREATE DATABASE IF NOT EXISTS orchid CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'orchid'@'localhost' IDENTIFIED BY 'orchid';
GRANT ALL ON orchid.* TO 'orchid'@'localhost';
SQL
mariadb orchid < src/Orchid.sql
