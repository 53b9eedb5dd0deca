#!/bin/bash
# Installs what the build, the site and the tests need (as root, on Debian): Mono with its
# ASP.NET and C# compiler, Mono.Data.Sqlite, the Mono FastCGI server, nginx, sqlite3, and poppler
# with a Japanese font for reading the PDFs; then the NuGet packages through the ordinary restore.
set -e
cd "$(dirname "$0")"
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete libmono-sqlite4.0-cil mono-fastcgi-server4 \
	nginx sqlite3 curl poppler-utils poppler-data fonts-ipafont-gothic
dotnet restore tests/App.Tests
dotnet restore tests/Sample.Tests
