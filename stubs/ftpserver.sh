# Stand-in for the maker's upgrade FTP server, sourced by test.sh and stubs/start.sh from the root:
# Debian's pyftpdlib on 127.0.0.1 port 21, for the user and password that src/FTPStub.vb names,
# serving EvoOld/Upgrade/upgrade.zip made from the sample files in stubs/upgrade/. Sets ftp_pid.
rm -rf run/ftp; mkdir -p run/ftp/EvoOld/Upgrade
(cd stubs/upgrade && /usr/bin/python3 -m zipfile -c ../../run/ftp/EvoOld/Upgrade/upgrade.zip *)
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -u YOUR_FTP_USER -P YOUR_FTP_PASSWORD -d run/ftp >run/ftp.log 2>&1 &
ftp_pid=$!
until (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null; do
    kill -0 $ftp_pid || { cat run/ftp.log; exit 1; }
    sleep 0.2
done
