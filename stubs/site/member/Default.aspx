<!-- Stand-in for the web service login page named by DC_site.ini [Web] LoginPage. -->
<html><body><h1>Dive log web service</h1><p>Signed in.</p><p><a href="../upload.html">Upload</a></p></body></html>
