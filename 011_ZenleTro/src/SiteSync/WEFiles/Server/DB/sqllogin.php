<?php
// The site's database connections. zenleTro (DB.DBSrc.DBConn.WriteConnectionsToPHP) replaces the
// lines between each pair of markers with the settings of the project's "Default" connection:
// 'engine' is 'SQLite' (with 'dbname', a file path from the site root) or 'MySQL' (with
// 'server', 'port', 'dbname', 'user' and 'pw'); 'not_set' stands for a connection not configured.
$oeDBConnections = array(
	'online' => array(
/*__CONNECTION_ONLINE_START*/
	'not_set'	=> true,
/*__CONNECTION_ONLINE_END*/
	),
	'local' => array(
/*__CONNECTION_LOCAL_START*/
	'not_set'	=> true,
/*__CONNECTION_LOCAL_END*/
	),
);

// Opens the connection in force (PDO): the local one when the site is served from this computer,
// the online one otherwise; null when that connection is not set.
function oe_db_connect() {
	global $oeDBConnections;
	$host = isset($_SERVER['SERVER_NAME']) ? $_SERVER['SERVER_NAME'] : 'localhost';
	$c = $oeDBConnections[in_array($host, array('localhost', '127.0.0.1')) ? 'local' : 'online'];
	if (isset($c['not_set'])) return null;
	if ($c['engine'] == 'SQLite') {
		return new PDO('sqlite:' . dirname(__FILE__) . '/../../../' . $c['dbname']);
	}
	return new PDO('mysql:host=' . $c['server'] . ';port=' . $c['port'] . ';dbname=' . $c['dbname'], $c['user'], $c['pw']);
}
