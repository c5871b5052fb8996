''' <summary>
''' Loads the base mail settings, then passes the sender, account and server values to
''' ModMAIL.DoInitMail.
''' </summary>
Module ModMAILMAIN
    Public Sub DoMailInit()
        Call ModMailBaseInf.DoReadMailBaseInf()

        Call ModMAIL.DoInitMail(G_SelectMailNo, G_FromMailAdr, G_FromUser, G_FromPassword,
                            G_SendFrSMTP, G_SendFrSMTPPORT, G_SendFrPOP, G_SendFrPOPPORT)

    End Sub
End Module
