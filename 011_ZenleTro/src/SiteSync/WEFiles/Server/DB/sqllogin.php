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
