// Stand-in for the alarm mail's SMTP server (smtp.gmail.com:587 by default), needing no internet:
// the npm package smtp-server on 127.0.0.1 with STARTTLS. At start it makes a self-signed
// certificate for localhost (openssl), named anew each start since cert-sync keeps the first
// certificate of a name, and has Mono trust it (cert-sync), so the program's
// SmtpClient with EnableSsl accepts it. It takes any login and prints each mail it receives:
// from, to, subject and body.
//   node smtp-server.js [PORT]   (2525 by default)
const { SMTPServer } = require('smtp-server');
const { execFileSync } = require('child_process');
const fs = require('fs');
const os = require('os');
const path = require('path');

const port = Number(process.argv[2] || 2525);
const dir = fs.mkdtempSync(path.join(os.tmpdir(), 'slip21-smtp-'));
const keyFile = path.join(dir, 'key.pem');
const certFile = path.join(dir, 'cert.pem');
execFileSync('openssl', ['req', '-x509', '-newkey', 'rsa:2048', '-nodes', '-keyout', keyFile,
  '-out', certFile, '-days', '2', '-subj', '/CN=localhost/O=Slip21 SMTP stand-in ' + path.basename(dir),
  '-addext', 'subjectAltName=DNS:localhost,IP:127.0.0.1'], { stdio: 'ignore' });
execFileSync('cert-sync', ['--quiet', certFile], { stdio: 'ignore' });

function decode(headers, body) {
  const encoding = (/^content-transfer-encoding:\s*(\S+)/im.exec(headers) || [])[1] || '';
  if (/base64/i.test(encoding)) return Buffer.from(body, 'base64').toString('utf8');
  if (/quoted-printable/i.test(encoding)) {
    return body.replace(/=\r?\n/g, '').replace(/=([0-9A-F]{2})/gi, (m, h) => String.fromCharCode(parseInt(h, 16)));
  }
  return body;
}

const server = new SMTPServer({
  key: fs.readFileSync(keyFile),
  cert: fs.readFileSync(certFile),
  // Mono's SmtpClient speaks TLS 1.0, which OpenSSL 3 refuses at its default security level.
  minVersion: 'TLSv1',
  ciphers: 'DEFAULT:@SECLEVEL=0',
  onAuth(auth, session, callback) {
    callback(null, { user: auth.username });
  },
  onData(stream, session, callback) {
    const chunks = [];
    stream.on('data', (chunk) => chunks.push(chunk));
    stream.on('end', () => {
      const raw = Buffer.concat(chunks).toString('utf8');
      const split = raw.search(/\r?\n\r?\n/);
      const headers = raw.slice(0, split).replace(/\r?\n\s+/g, ' ');
      const body = raw.slice(split).trim();
      console.log('MAIL from: ' + session.envelope.mailFrom.address);
      console.log('to: ' + session.envelope.rcptTo.map((r) => r.address).join(', '));
      console.log('subject: ' + ((/^subject:\s*(.*)$/im.exec(headers) || [])[1] || ''));
      console.log('body: ' + decode(headers, body));
      callback();
    });
  },
});
server.on('error', (err) => console.error('SMTP error: ' + err.message));
server.listen(port, '127.0.0.1', () => console.log('SMTP stand-in on 127.0.0.1:' + port));
