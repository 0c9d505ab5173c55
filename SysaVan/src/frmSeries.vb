Option Explicit On
''' <summary>
''' Asks for the arguments of Appointments.AddSeries: the kind of series (cboType lists the kinds
''' of Appointment.e_AppointmentType after single, in their order), the interval, the last day and
''' the greatest number of new entries.
''' </summary>
Public Class frmSeries

    Private Sub frmSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gCalendar.Localisation.Text(320)
        lblType.Text = gCalendar.Localisation.Text(321)
        lblInterval.Text = gCalendar.Localisation.Text(322)
        lblUpto.Text = gCalendar.Localisation.Text(323)
        lblNumber.Text = gCalendar.Localisation.Text(324)
        cmdCancel.Text = gCalendar.Localisation.Text(361)
        For lType As Integer = Appointment.e_AppointmentType.eAT_Daily To Appointment.e_AppointmentType.eAT_QuarterYear
            cboType.Items.Add(gCalendar.Localisation.Text(330 + lType))
        Next
        cboType.SelectedIndex = Appointment.e_AppointmentType.eAT_Weekly - 1
    End Sub

    Public ReadOnly Property SeriesType() As Appointment.e_AppointmentType
        Get
            Return CType(cboType.SelectedIndex + 1, Appointment.e_AppointmentType)
        End Get
    End Property

End Class
