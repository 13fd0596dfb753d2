#!/bin/bash
# Servidores del programa de escritorio en 127.0.0.1: MariaDB con la base "intranet" (sql/intranet.sql),
# el directorio LDAP (slapd de Debian, dc=empresa,dc=example, ou=people, puerto 389) al que el acceso llama
# mail.empresa.example, y el SFTP (sshd de OpenSSH, puerto 222) con la cuenta usuario_sftp y las carpetas
# /var/www/html/portalSolvirel/uploads/. Idempotente; deja los servidores en marcha y vuelve cuando responden.
# Paquetes de Debian: mariadb-server slapd ldap-utils openssh-server
set -e
cd "$(dirname "$0")/.."
export DEBIAN_FRONTEND=noninteractive

paquetes="mariadb-server slapd ldap-utils openssh-server"
if ! dpkg -s $paquetes >/dev/null 2>&1; then
    apt-get update -qq && apt-get install -y -qq $paquetes >/tmp/escritorio_apt.log 2>&1
fi

# MariaDB y la base intranet
bash scripts/iniciar_mariadb.sh
mysql -uroot < sql/intranet.sql

# El acceso pide el servidor LDAP por su nombre: que apunte a esta máquina.
grep -q "mail\.empresa\.example" /etc/hosts || echo "127.0.0.1 mail.empresa.example" >> /etc/hosts

# LDAP: slapd con el sufijo dc=empresa,dc=example (administrador cn=admin,dc=empresa,dc=example, clave admin)
LDAP_URI="ldap://127.0.0.1:389"
LDAP_ADMIN="cn=admin,dc=empresa,dc=example"
LDAP_CLAVE="admin"
if ! slapcat -n 0 2>/dev/null | grep -q "^olcSuffix: dc=empresa,dc=example"; then
    [ -f /var/run/slapd/slapd.pid ] && kill "$(cat /var/run/slapd/slapd.pid)" 2>/dev/null || true
    sleep 1
    debconf-set-selections <<EOF
slapd slapd/no_configuration boolean false
slapd slapd/domain string empresa.example
slapd shared/organization string Empresa
slapd slapd/password1 password $LDAP_CLAVE
slapd slapd/password2 password $LDAP_CLAVE
slapd slapd/purge_database boolean true
slapd slapd/move_old_database boolean true
EOF
    dpkg-reconfigure -f noninteractive slapd >/tmp/escritorio_slapd_config.log 2>&1
fi
# Un slapd que no sea el de 127.0.0.1 (p. ej. el que arranca el paquete en todas las interfaces) se para.
pid_slapd=$(cat /var/run/slapd/slapd.pid 2>/dev/null || true)
if [ -n "$pid_slapd" ] && ! tr '\0' ' ' < /proc/$pid_slapd/cmdline 2>/dev/null | grep -q "$LDAP_URI/"; then
    kill "$pid_slapd" 2>/dev/null || true
    sleep 1
fi
if ! ldapsearch -x -H "$LDAP_URI" -b "" -s base >/dev/null 2>&1; then
    mkdir -p /var/run/slapd && chown openldap:openldap /var/run/slapd
    slapd -h "$LDAP_URI/" -u openldap -g openldap -F /etc/ldap/slapd.d
    for i in $(seq 30); do ldapsearch -x -H "$LDAP_URI" -b "" -s base >/dev/null 2>&1 && break; sleep 1; done
fi
if ! ldapsearch -x -H "$LDAP_URI" -b "ou=people,dc=empresa,dc=example" -s base >/dev/null 2>&1; then
    ldapadd -x -H "$LDAP_URI" -D "$LDAP_ADMIN" -w "$LDAP_CLAVE" >/dev/null <<EOF
dn: ou=people,dc=empresa,dc=example
objectClass: organizationalUnit
ou: people
EOF
fi

# SFTP: cuenta usuario_sftp (clave SFTP_PASSWORD, la del envío a cola_pendientes) y sus carpetas
id usuario_sftp >/dev/null 2>&1 || useradd -m -s /bin/bash usuario_sftp
echo "usuario_sftp:SFTP_PASSWORD" | chpasswd
for carpeta in "" cola_pendientes dnis; do
    mkdir -p "/var/www/html/portalSolvirel/uploads/$carpeta"
done
chown -R usuario_sftp /var/www/html/portalSolvirel/uploads
if ! (exec 3<>/dev/tcp/127.0.0.1/222) 2>/dev/null; then
    mkdir -p /run/sshd
    ssh-keygen -A >/dev/null
    cat > /etc/ssh/sshd_gestor.conf <<EOF
Port 222
ListenAddress 127.0.0.1
PasswordAuthentication yes
KbdInteractiveAuthentication no
UsePAM no
PidFile /run/sshd_gestor.pid
Subsystem sftp internal-sftp
EOF
    /usr/sbin/sshd -f /etc/ssh/sshd_gestor.conf
    for i in $(seq 30); do (exec 3<>/dev/tcp/127.0.0.1/222) 2>/dev/null && break; sleep 1; done
fi
echo "escritorio: MariaDB 3306, LDAP 389 (mail.empresa.example), SFTP 222 en 127.0.0.1"
