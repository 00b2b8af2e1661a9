''' <summary>
''' Checks the current user's right, then late-binds a COM component, passes it address ids and a
''' search name, and starts its project summary; returns True only when the component was created
''' and started.
''' </summary>
Module modProjSummen


    Function ProjSummenCall_DLL(parAdrIs As String, parSuchname As String) As Boolean
        Dim ergdb As Boolean = False

        If UserHatRechtNET(lLoggedInUserId, "PROJ_SUM_SEHEN", True, "") = False Then
            Return ergdb
        End If

        Dim fObj As Object

        Try
            ' If creation fails, for example because the component is not registered, the
            ' exception is swallowed and fObj stays Nothing, which leads to the message branch
            ' below.
            fObj = CreateObject("bp_BieterProj.clsBieterProj")
        Catch ex As Exception
            fObj = Nothing
        End Try

        If Not fObj Is Nothing Then
            With fObj
                .sProjIds = ""

                .bBeauftragt = True
                .sSuchname = parSuchname
                .sAdrIds = parAdrIs
                .bFromEasykalk = False
            End With


            fObj.StartBieterProjSum("")

            fObj = Nothing
            ergdb = True
        Else
            MsgBox(Trt("Nicht registriert!"), MsgBoxStyle.Exclamation + MsgBoxStyle.SystemModal, "bp_BieterProj.dll")
            ergdb = False
        End If


        Return ergdb
    End Function
End Module
