' Issues signed JSON Web Tokens carrying the user name and a "Company" claim. The tokens are
' signed with HMAC-SHA256 using a symmetric key decoded from the class's Base64 constant.
Imports System.IdentityModel.Tokens.Jwt
Imports System.Security.Claims
Imports System.Web.Script.Serialization
Imports Microsoft.IdentityModel.Tokens

Public Class TokenSuporteNet

    Private Const Secret As String = "PLACEHOLDERSECRETKEYBASE64VALUEPLACEHOLDERSECRETKEYBASE64VALUE=="

    Public Shared Function GenerateToken(username As String, empresa As String, Optional expireMinutes As Integer = 180) As String
        ' The constant must be valid Base64, or FromBase64String throws a FormatException on every
        ' call.
        Dim symmetricKey = Convert.FromBase64String(Secret)

        Dim tokenHandler = New JwtSecurityTokenHandler()

        Dim now = DateTime.UtcNow
        Dim tokenDescriptor = New SecurityTokenDescriptor With {
            .Subject = New ClaimsIdentity(New Claim() {New Claim(ClaimTypes.Name, username), New Claim("Company", empresa)}),
            .Expires = now.AddMinutes(Convert.ToInt32(expireMinutes)),
            .SigningCredentials = New SigningCredentials(New SymmetricSecurityKey(symmetricKey), "http://www.w3.org/2001/04/xmldsig-more#hmac-sha256")
        }

        Dim stoken = tokenHandler.CreateToken(tokenDescriptor)
        ' WriteToken serializes the token to the compact header.payload.signature string form.
        Dim token = tokenHandler.WriteToken(stoken)

        Return token
    End Function


End Class
