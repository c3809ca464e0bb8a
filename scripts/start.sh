#!/usr/bin/env bash
# Builds and starts the Drug Scheduling page on 127.0.0.1, port $PORT (8080 unless set), until Ctrl+C.
set -eu
cd "$(dirname "$0")/.."
bash scripts/setup.sh
port=${PORT:-8080}
echo
echo "Open http://127.0.0.1:$port/NS/DrugScheduling.aspx?IpNo=IP2001&Pt_No=P1001&DoCode=D001&AdmitDate=$(date -d '-3 days' +%d/%m/%Y)"
echo "The sign-in stand-in signs you in on the first request (user NURSE1, nurse station NS01)."
exec bash scripts/host.sh src "$port"
