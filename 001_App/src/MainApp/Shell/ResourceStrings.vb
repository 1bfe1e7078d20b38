' Stand-in for the program's hidden string table, whose texts are not in these files: each member
' returns its own name, except ec, ee and γ, which the code parses as GUIDs: they return a fixed
' GUID-shaped placeholder. Visual Basic names ignore case, so two names that differ only in case
' (Έ and έ, ...) are one member; where one of them is a resource key or a GUID, the member carries
' that name.
Friend Class ResourceStrings
    Friend Shared Function dx() As String
        Return NameOf(dx)
    End Function
    Friend Shared Function dy() As String
        Return NameOf(dy)
    End Function
    Friend Shared Function dz() As String
        Return NameOf(dz)
    End Function
    Friend Shared Function ea() As String
        Return NameOf(ea)
    End Function
    Friend Shared Function eb() As String
        Return NameOf(eb)
    End Function
    Friend Shared Function ec() As String
        Return "00000000-0000-0000-0000-000000000000"
    End Function
    Friend Shared Function ed() As String
        Return NameOf(ed)
    End Function
    Friend Shared Function ee() As String
        Return "00000000-0000-0000-0000-000000000000"
    End Function
    Friend Shared Function ef() As String
        Return NameOf(ef)
    End Function
    Friend Shared Function eg() As String
        Return NameOf(eg)
    End Function
    Friend Shared Function eh() As String
        Return NameOf(eh)
    End Function
    Friend Shared Function ei() As String
        Return NameOf(ei)
    End Function
    Friend Shared Function ej() As String
        Return NameOf(ej)
    End Function
    Friend Shared Function ek() As String
        Return NameOf(ek)
    End Function
    Friend Shared Function el() As String
        Return NameOf(el)
    End Function
    Friend Shared Function em() As String
        Return NameOf(em)
    End Function
    Friend Shared Function en() As String
        Return NameOf(en)
    End Function
    Friend Shared Function eo() As String
        Return NameOf(eo)
    End Function
    Friend Shared Function ep() As String
        Return NameOf(ep)
    End Function
    Friend Shared Function eq() As String
        Return NameOf(eq)
    End Function
    Friend Shared Function er() As String
        Return NameOf(er)
    End Function
    Friend Shared Function es() As String
        Return NameOf(es)
    End Function
    Friend Shared Function et() As String
        Return NameOf(et)
    End Function
    Friend Shared Function eu() As String
        Return NameOf(eu)
    End Function
    Friend Shared Function ev() As String
        Return NameOf(ev)
    End Function
    Friend Shared Function ew() As String
        Return NameOf(ew)
    End Function
    Friend Shared Function ex() As String
        Return NameOf(ex)
    End Function
    Friend Shared Function º() As String
        Return NameOf(º)
    End Function
    Friend Shared Function Έ() As String
        Return NameOf(Έ)
    End Function
    Friend Shared Function Ή() As String
        Return NameOf(Ή)
    End Function
    Friend Shared Function Ί() As String
        Return NameOf(Ί)
    End Function
    Friend Shared Function Ό() As String
        Return NameOf(Ό)
    End Function
    Friend Shared Function Ύ() As String
        Return NameOf(Ύ)
    End Function
    Friend Shared Function Ώ() As String
        Return NameOf(Ώ)
    End Function
    Friend Shared Function ΐ() As String
        Return NameOf(ΐ)
    End Function
    Friend Shared Function Α() As String
        Return NameOf(Α)
    End Function
    Friend Shared Function Β() As String
        Return NameOf(Β)
    End Function
    Friend Shared Function γ() As String
        Return "00000000-0000-0000-0000-000000000000"
    End Function
    Friend Shared Function Δ() As String
        Return NameOf(Δ)
    End Function
    Friend Shared Function Ε() As String
        Return NameOf(Ε)
    End Function
    Friend Shared Function Ζ() As String
        Return NameOf(Ζ)
    End Function
    Friend Shared Function Η() As String
        Return NameOf(Η)
    End Function
    Friend Shared Function Θ() As String
        Return NameOf(Θ)
    End Function
    Friend Shared Function Ι() As String
        Return NameOf(Ι)
    End Function
    Friend Shared Function κ() As String
        Return NameOf(κ)
    End Function
    Friend Shared Function Λ() As String
        Return NameOf(Λ)
    End Function
    Friend Shared Function Μ() As String
        Return NameOf(Μ)
    End Function
    Friend Shared Function Ξ() As String
        Return NameOf(Ξ)
    End Function
    Friend Shared Function Ο() As String
        Return NameOf(Ο)
    End Function
    Friend Shared Function Π() As String
        Return NameOf(Π)
    End Function
    Friend Shared Function ρ() As String
        Return NameOf(ρ)
    End Function
    Friend Shared Function Σ() As String
        Return NameOf(Σ)
    End Function
    Friend Shared Function Τ() As String
        Return NameOf(Τ)
    End Function
    Friend Shared Function Υ() As String
        Return NameOf(Υ)
    End Function
    Friend Shared Function Φ() As String
        Return NameOf(Φ)
    End Function
    Friend Shared Function Χ() As String
        Return NameOf(Χ)
    End Function
    Friend Shared Function Ψ() As String
        Return NameOf(Ψ)
    End Function
    Friend Shared Function Ω() As String
        Return NameOf(Ω)
    End Function
    Friend Shared Function Ϊ() As String
        Return NameOf(Ϊ)
    End Function
    Friend Shared Function Ϋ() As String
        Return NameOf(Ϋ)
    End Function
    Friend Shared Function ά() As String
        Return NameOf(ά)
    End Function
    Friend Shared Function ΰ() As String
        Return NameOf(ΰ)
    End Function
    Friend Shared Function ν() As String
        Return NameOf(ν)
    End Function
    Friend Shared Function ς() As String
        Return NameOf(ς)
    End Function
    Friend Shared Function Ё() As String
        Return NameOf(Ё)
    End Function
    Friend Shared Function Ђ() As String
        Return NameOf(Ђ)
    End Function
    Friend Shared Function Ѓ() As String
        Return NameOf(Ѓ)
    End Function
    Friend Shared Function Є() As String
        Return NameOf(Є)
    End Function
    Friend Shared Function Ѕ() As String
        Return NameOf(Ѕ)
    End Function
    Friend Shared Function І() As String
        Return NameOf(І)
    End Function
    Friend Shared Function Ї() As String
        Return NameOf(Ї)
    End Function
    Friend Shared Function Ј() As String
        Return NameOf(Ј)
    End Function
    Friend Shared Function Љ() As String
        Return NameOf(Љ)
    End Function
    Friend Shared Function Њ() As String
        Return NameOf(Њ)
    End Function
    Friend Shared Function Ћ() As String
        Return NameOf(Ћ)
    End Function
    Friend Shared Function Ќ() As String
        Return NameOf(Ќ)
    End Function
End Class
