<?php
// The host check of FTP publication (FTPConnection.GetParam): uploaded to the site's folder and read over HTTP,
// it answers a JSON object of strings: the server's PHP version and the site folder's path on the server.
header('Content-Type: application/json');
echo json_encode(array('PhpVersion' => PHP_VERSION, 'RootPath' => __DIR__));
