<!DOCTYPE html>
<html>
<head>
    <title>@ViewData("Title")</title>
    @Styles.Render("~/Content/css")
</head>
<body>
    <h1>@ViewData("Title")</h1>
</body>
</html>
