#!/usr/bin/env bash
# Starts the program as a user runs it here, with its stand-ins: the shopping-site stand-in
# (stubs/SiteStandIn) on localhost, reached through http_proxy, and an SMTP server for Send Log
# (Debian's python3-aiosmtpd, on the port App.config names). Build first (see README.md).
set -e
cd "$(dirname "$0")"
site_port=${SITE_PORT:-8080}
mono stubs/SiteStandIn/bin/Debug/net48/SiteStandIn.exe "$site_port" & site=$!
/usr/bin/python3 -m aiosmtpd -n -l localhost:2525 & smtp=$!
trap 'kill $site $smtp' EXIT
cd Online_shopping_scraper/bin/Debug/net48
http_proxy=http://localhost:$site_port MONO_IOMAP=all mono Onlineshoppingscraper.exe
