#!/usr/bin/env bash
# Writes conexao.xml beside obviTec.exe for the local PostgreSQL stand-in (connection LOCAL: server localhost,
# database obvitec, user obvitec), in the form frm_Login_Configuracao writes it. The password is ciphered by the
# program's own Cryptografia (called through Mono's csharp), so the program reads it back as its own.
# Usage: bash 002_obviTec/banco/conexao.sh [folder of obviTec.exe]   (default: 002_obviTec/src/bin/Debug/net48)
set -euo pipefail
pasta=$(cd "${1:-$(dirname "$0")/../src/bin/Debug/net48}" && pwd)
senha=$(cd "$pasta" && csharp -r:"$pasta/obviTec.exe" -e 'print(new obviTec.Cryptografia().clsCrypto("obvitec", true));')
[ -n "$senha" ] || { echo "conexao.sh: could not cipher the password with $pasta/obviTec.exe" >&2; exit 1; }
cat > "$pasta/conexao.xml" <<XML
<?xml version="1.0" encoding="utf-8"?>
<config>
<conection_LOCAL>
<ip>localhost</ip>
<bd>obvitec</bd>
<user>obvitec</user>
<password>$senha</password>
</conection_LOCAL>
<extras>
<dir_atualizador>C:\nMivorioEmp\nAtualizador.exe</dir_atualizador>
</extras>
</config>
XML
echo "conexao.sh: $pasta/conexao.xml written"
