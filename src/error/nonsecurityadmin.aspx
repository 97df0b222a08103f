<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head>
<title>Not a Security Administrator</title>
</head>
<body>
    <div class="title">Access Denied</div>
    <p>Your account is not a Security Administrator for User Accounts, so you cannot manage the email notifications of user accounts.</p>
    <p>Ask a Security Administrator to give your account the 'PS User Accounts' role.</p>
</body>
</html>
