' Declares an attribute, allowed on assemblies and classes, that holds one public Name string.
Namespace RustemSoft.Skater
    
    <AttributeUsage(AttributeTargets.Assembly Or AttributeTargets.Class)> _
    Public Class Skater_NET_Obfuscator
        Inherits Attribute
        
        Public Name As String
    End Class
End Namespace
