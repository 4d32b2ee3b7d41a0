''' <summary>
''' Customer numbers of the program variants (wFenneVikCustomer, set by SetFenneVikVariant). The
''' known numbers are those of Customer.vb; Rallevik and Lanbetia are variants of their own.
''' </summary>
Namespace DEFINITIONENLib

    Public Enum eCustomer As Short
        Zalnenor = Customer.kCustomerZalnenor
        DRALERIA = Customer.kCustomerDRALERIA
        Welvalia = Customer.kCustomerWelvalia
        TelraraBRAROTIA = Customer.kCustomerTelraraBRAROTIA
        Bribevo = Customer.kCustomerBribevo
        Rallevik = 20
        Lanbetia = 21
    End Enum

End Namespace
