<!DOCTYPE html>
<html>
<head>
<meta charset="utf-8" />
<meta http-equiv="refresh" content="10" />
<title>Profile Utility - Process Values</title>
</head>
<body>
<img src="@Model.ImagePath" alt="Profile Utility" height="60" />
<h2>Process Values</h2>
<p><a href="/">Controllers</a></p>
<table border="1" cellpadding="4">
<tr><th>Controller Name</th><th>Control Loop 1 - SP</th><th>Control Loop 1 - TSP</th><th>Control Loop 1 - PV</th><th>Control Loop 2 - SP</th><th>Control Loop 2 - TSP</th><th>Control Loop 2 - PV</th><th>Monitor 1</th></tr>
@Each.Model.DataTable2
<tr><td>@Current.ControllerName</td><td>@Current.SP1</td><td>@Current.TSP1</td><td>@Current.PV1</td><td>@Current.SP2</td><td>@Current.TSP2</td><td>@Current.PV2</td><td>@Current.PV3</td></tr>
@EndEach
</table>
</body>
</html>
