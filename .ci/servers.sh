# Sourced by .ci/run: start_servers starts an FTP server (pyftpdlib) on 127.0.0.1:21 and sshd (SFTP) on
# 127.0.0.1:22 for the upload tests and exports their users; stop_servers stops both.
# Remote paths for tests: FTP "/" is ZBU_FTP_ROOT. SFTP "/" is the filesystem root, so SFTP tests upload
# to "$ZBU_SFTP_ROOT/" (the user's home, absolute) or to a relative path, which lands in that home.
start_servers() {
    ZBU_SERVERS_DIR=$(mktemp -d)
    export ZBU_FTP_USER=zbuftp ZBU_FTP_PASSWORD=ftp-secret ZBU_FTP_ROOT="$ZBU_SERVERS_DIR/ftp"
    export ZBU_SFTP_USER=zbusftp ZBU_SFTP_PASSWORD=sftp-secret ZBU_SFTP_ROOT=/home/zbusftp
    mkdir -p "$ZBU_FTP_ROOT"
    /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -w -d "$ZBU_FTP_ROOT" \
        -u "$ZBU_FTP_USER" -P "$ZBU_FTP_PASSWORD" >"$ZBU_SERVERS_DIR/ftp.log" 2>&1 &
    ZBU_FTP_PID=$!
    id "$ZBU_SFTP_USER" >/dev/null 2>&1 || useradd -m -d "$ZBU_SFTP_ROOT" -s /bin/sh "$ZBU_SFTP_USER"
    echo "$ZBU_SFTP_USER:$ZBU_SFTP_PASSWORD" | chpasswd
    find "$ZBU_SFTP_ROOT" -mindepth 1 -delete
    mkdir -p /run/sshd
    ssh-keygen -q -t ed25519 -N '' -f "$ZBU_SERVERS_DIR/host_ed25519"
    /usr/sbin/sshd -D -e -f /dev/null -h "$ZBU_SERVERS_DIR/host_ed25519" -o ListenAddress=127.0.0.1 -p 22 \
        -o PasswordAuthentication=yes -o "Subsystem sftp internal-sftp" \
        -o PidFile="$ZBU_SERVERS_DIR/sshd.pid" 2>"$ZBU_SERVERS_DIR/sshd.log" &
    ZBU_SSHD_PID=$!
    export ZBU_SFTP_FINGERPRINT="ssh-ed25519 255 $(ssh-keygen -l -E sha256 -f "$ZBU_SERVERS_DIR/host_ed25519.pub" | cut -d' ' -f2 | cut -d: -f2)"
    sleep 2
}

stop_servers() {
    kill "$ZBU_FTP_PID" "$ZBU_SSHD_PID" 2>/dev/null
    wait "$ZBU_FTP_PID" "$ZBU_SSHD_PID" 2>/dev/null
    rm -rf "$ZBU_SERVERS_DIR"
}
