#!/bin/sh
# Stand-in for the Internet Explorer install: leaves in Mono's registry files the key that
# Form1 reads, HKLM\Software\Microsoft\Internet Explorer with an IE 11 version.
# Values already there are kept. HKLM lies under /etc/mono/registry, so this runs as root.
ie="/etc/mono/registry/LocalMachine/software/microsoft/internet explorer"
mkdir -p "$ie"
[ -f "$ie/values.xml" ] || printf '<values>\n<value name="svcUpdateVersion"\ntype="string">11.0.9600.0</value>\n</values>\n' > "$ie/values.xml"
