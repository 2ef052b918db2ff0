<!DOCTYPE html>
<html>
<head>
<meta charset="utf-8" />
<meta http-equiv="refresh" content="10" />
<title>Profile Utility - Controllers</title>
</head>
<body>
<img src="@Model.ImagePath" alt="Profile Utility" height="60" />
<h2>Controllers</h2>
<p><a href="/data">Process values</a></p>
@If.Model.AlarmColExists
<table border="1" cellpadding="4">
<tr><th>Name</th><th>Alarm State</th><th>Active Profile</th><th>Profile Status</th><th>Current Step</th><th>Step Number</th><th>Step Time Remaining</th><th>Total Time Remaining</th><th>Network Address</th></tr>
@Each.Model.DataTable1
<tr><td>@Current.WelvimexName</td><td>@Current.AlarmState</td><td>@Current.ActiveProfile</td><td>@Current.ProfileStatus</td><td>@Current.CurrentStep</td><td>@Current.StepNumber</td><td>@Current.StepTime</td><td>@Current.TotalTime</td><td>@Current.NetworkAddress</td></tr>
@EndEach
</table>
@EndIf
@IfNot.Model.AlarmColExists
<table border="1" cellpadding="4">
<tr><th>Name</th><th>Active Profile</th><th>Profile Status</th><th>Current Step</th><th>Step Number</th><th>Step Time Remaining</th><th>Total Time Remaining</th><th>Network Address</th></tr>
@Each.Model.DataTable1
<tr><td>@Current.WelvimexName</td><td>@Current.ActiveProfile</td><td>@Current.ProfileStatus</td><td>@Current.CurrentStep</td><td>@Current.StepNumber</td><td>@Current.StepTime</td><td>@Current.TotalTime</td><td>@Current.NetworkAddress</td></tr>
@EndEach
</table>
@EndIf
</body>
</html>
