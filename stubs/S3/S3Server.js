// Stands in for Amazon S3: the served S3-compatible server (@20minutes/s3rver) on 127.0.0.1, plain HTTP,
// path-style, keeping each bucket as a folder under the data directory; it knows the key S3RVER (secret S3RVER)
// and accepts any signature made with it.
// node S3Server.js <port> <directory> <bucket>...
const S3rver = require('@20minutes/s3rver');
const [port, directory, ...buckets] = process.argv.slice(2);
new S3rver({ address: '127.0.0.1', port: +port, directory, silent: true, allowMismatchedSignatures: true,
  configureBuckets: buckets.map(name => ({ name })) }).run();
