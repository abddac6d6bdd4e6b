<%@ Page %>
<!DOCTYPE html>
<html>
<body>
    <p>You are not a security administrator for this feature.</p>
</body>
</html>
