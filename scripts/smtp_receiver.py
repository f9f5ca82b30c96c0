#!/usr/bin/env python3
"""Local SMTP receiver for eSymon, standing in for the mail hosts the program names
(smtp.mailhost.example, smtp.mailservice.example). It offers STARTTLS and AUTH PLAIN/LOGIN,
accepts any login and keeps each message as a .eml file (envelope in X-Envelope-* lines).
Usage: smtp_receiver.py MAILDIR CERT KEY [PORT]"""
import base64, itertools, os, socketserver, ssl, sys, time

MAILDIR, CERT, KEY = sys.argv[1:4]
PORT = int(sys.argv[4]) if len(sys.argv) > 4 else 25
CTX = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
CTX.load_cert_chain(CERT, KEY)
# Mono's SmtpClient offers TLS 1.0 only, which OpenSSL refuses at its default security level
CTX.minimum_version = ssl.TLSVersion.TLSv1
CTX.set_ciphers('DEFAULT:@SECLEVEL=0')
COUNT = itertools.count(1)


class Handler(socketserver.StreamRequestHandler):
    def reply(self, *lines):
        for i, line in enumerate(lines):
            self.wfile.write(line.replace(' ', '-' if i < len(lines) - 1 else ' ', 1).encode() + b'\r\n')
        self.wfile.flush()

    def read(self):
        return self.rfile.readline().decode('utf-8', 'replace').rstrip('\r\n')

    def handle(self):
        tls, sender, rcpts = False, '', []
        self.reply('220 esymon-mail ESMTP')
        while True:
            line = self.rfile.readline()
            if not line:
                return
            cmd = line.decode('utf-8', 'replace').strip()
            verb = cmd.split(' ')[0].upper()
            if verb in ('EHLO', 'HELO'):
                self.reply('250 esymon-mail', '250 8BITMIME', '250 AUTH PLAIN LOGIN', *([] if tls else ['250 STARTTLS']))
            elif verb == 'STARTTLS' and not tls:
                self.reply('220 Ready to start TLS')
                self.connection = CTX.wrap_socket(self.connection, server_side=True)
                self.rfile, self.wfile = self.connection.makefile('rb'), self.connection.makefile('wb')
                tls = True
            elif verb == 'AUTH':
                parts = cmd.split(' ')
                if parts[1].upper() == 'LOGIN':
                    self.reply('334 ' + base64.b64encode(b'Username:').decode())
                    self.read()
                    self.reply('334 ' + base64.b64encode(b'Password:').decode())
                    self.read()
                elif len(parts) < 3:
                    self.reply('334 ')
                    self.read()
                self.reply('235 2.7.0 Authentication successful')
            elif verb == 'MAIL':
                sender, rcpts = cmd[10:].strip(), []
                self.reply('250 OK')
            elif verb == 'RCPT':
                rcpts.append(cmd[8:].strip())
                self.reply('250 OK')
            elif verb == 'DATA':
                self.reply('354 End data with <CR><LF>.<CR><LF>')
                body = []
                while True:
                    data = self.rfile.readline()
                    if data in (b'.\r\n', b'.\n', b''):
                        break
                    body.append(data[1:] if data.startswith(b'.') else data)
                name = os.path.join(MAILDIR, '%s-%d-%d.eml' % (time.strftime('%Y%m%d-%H%M%S'), os.getpid(), next(COUNT)))
                with open(name, 'wb') as f:
                    f.write(('X-Envelope-From: %s\r\nX-Envelope-To: %s\r\n' % (sender, ', '.join(rcpts))).encode())
                    f.writelines(body)
                self.reply('250 OK queued')
            elif verb in ('RSET', 'NOOP'):
                self.reply('250 OK')
            elif verb == 'QUIT':
                self.reply('221 Bye')
                return
            else:
                self.reply('502 Command not implemented')


os.makedirs(MAILDIR, exist_ok=True)
socketserver.ThreadingTCPServer.allow_reuse_address = True
socketserver.ThreadingTCPServer(('127.0.0.1', PORT), Handler).serve_forever()
