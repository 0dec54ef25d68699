' Computes one quantity from two or three others, built on two base functions: pt, a power of a
' linear function of its argument, and pvs, the exponential of a rational function of temperature.
' Most functions combine these in closed form, and several are exact algebraic inverses of one
' another, such as tr_ts_fi of pvs, ts_h_r of h_ts_r and ts_r_vm of r_ts_vm. Four functions
' (th_ts_fi, ts_h_fi, ts_th_fi, ts_tr_fi) instead use stepped searches whose step shrinks after
' each overshoot. The enthalpy-related functions depend on the shared coeff_h_1 to coeff_h_3
' fields.
Imports System.Math
#Region "Declaration des fonctions"
Module equations
#Region "cm_eg"
    Public Function cm_eg(ByVal t As Double) As Double
        Dim X As Double

        X = -0.00002 * t ^ 4 - 0.00238 * t ^ 3 - 0.112 * t ^ 2 - 3.27 * t
        ' For any t > 0 every polynomial term is negative, so X falls back to 14; t = 10 gives X =
        ' -46.48, then (-0.2271·196 - 11.459·14 + 4200)/1000 ≈ 3.995. At t = 0, X = 0 and the
        ' result is 4.2.
        If X < 0 Then
            X = 14
        End If
        Return (-0.2271 * X ^ 2 - 11.459 * X + 4200) / 1000
    End Function
#End Region
#Region "Concentration en CO2 de l'air"
    Public Function concentration(ByVal t As Double) As Double
        Dim resultat As Double

        resultat = 0.0000008 * t ^ 4 - 0.0004 * t ^ 3 - 0.0519 * t ^ 2 - 2.6864 * t + 2.9467
        ' At t = 0 the polynomial gives 2.9467, so 15 is returned.
        If resultat < 15 Then resultat = 15
        Return resultat
    End Function
#End Region
#Region "h(ts,fi)"
    Public Function h_ts_fi(ByVal haut As Double, ByVal t As Double, ByVal fi As Double) As Double
        ' Same form as h_ts_r, with the ratio from r_ts_fi; h_ts_th does the same with r_ts_th.
        Return coeff_h_1 * t + r_ts_fi(haut, t, fi) * (coeff_h_2 + coeff_h_3 * t)
    End Function
#End Region
#Region "h(ts,r)"
    Public Function h_ts_r(ByVal tp As Double, ByVal rs As Double) As Double
        Return coeff_h_1 * tp + rs * (coeff_h_2 + coeff_h_3 * tp)
    End Function
#End Region
#Region "h(ts,th)"
    Public Function h_ts_th(ByVal h As Double, ByVal t As Double, ByVal t_h As Double) As Double
        Return coeff_h_1 * t + r_ts_th(h, t, t_h) * (coeff_h_2 + coeff_h_3 * t)
    End Function
#End Region
#Region "hr(ts,rs)"
    Public Function hr_ts_r(ByVal ht As Double, ByVal t As Double, ByVal rs As Double) As Double
        ' The partial pressure recovered from rs over pvs(t), times 100; hr_ts_th does the same
        ' with ppv_ts_th.
        Return 100 * ppv_r(ht, rs) / pvs(t)
    End Function
#End Region
#Region "hr(ts,th)"
    Public Function hr_ts_th(ByVal h As Double, ByVal t As Double, ByVal th As Double) As Double
        Return 100 * ppv_ts_th(h, t, th) / pvs(t)
    End Function
#End Region
#Region "chaleur latente de vaporisation à t à partir de l'équation polynomiale"
    Public Function hv(ByVal t As Double) As Double
        ' hv and lv are two polynomials in t that agree at t = 0 (2500.64) and differ elsewhere.
        Return 2500.64 - 9.3727 * 10 ^ -13 * t ^ 6 + 0.00000000066 * t ^ 5 - 0.000000201 * t ^ 4 + 0.00002 * t ^ 3 - 0.001834 * t ^ 2 + 1.8798 * t
    End Function
#End Region
#Region "chaleur latente de vaporisation à t à partir de l'équation simplifiée"
    Public Function lv(ByVal t As Double) As Double
        Return 2500.64 - 0.00000761 * t ^ 3 - 0.000186 * t ^ 2 - 2.3411 * t
    End Function
#End Region
#Region "ppv(r)"
    Public Function ppv_r(ByVal ht As Double, ByVal rs As Double) As Double
        ' Dividing rs by 1000 on both sides makes this rs·pt/(621.977… + rs), the form ts_th_r
        ' uses; pvs_fi_r is this value divided by fi/100.
        Return rs / 1000 * pt(ht) / (0.6219773790951638 + rs / 1000)
    End Function
#End Region
#Region "ppv(ts,fi)"
    Public Function ppv_ts_fi(ByVal t As Double, ByVal fi As Double) As Double
        Return fi * pvs(t) / 100
    End Function
#End Region
#Region "ppv(ts,th)"
    Public Function ppv_ts_th(ByVal h As Double, ByVal t As Double, ByVal th As Double) As Double
        Return pvs(th) - (pt(h) - pvs(th)) * (t - th) / (1532.4 - 1.3 * th)
    End Function
#End Region
#Region "Pt(h)"
    Public Function pt(ByVal haut As Double) As Double
        Return 0.0000000119745 * (288.15 - 0.0065 * haut) ^ 5.25588
    End Function
#End Region
#Region "pvs(ts)"
    Public Function pvs(ByVal t As Double) As Double
        Return Exp((17.279 * t) / (237.4765 + t) + 6.4146)
    End Function
#End Region
#Region "pvs(fi,r)"
    Public Function pvs_fi_r(ByVal h As Double, ByVal fi As Double, ByVal rs As Double) As Double
        Return rs / 1000 * pt(h) / (fi / 100 * (rs / 1000 + 0.6219773790951638))
    End Function
#End Region
#Region "r(fi,th)"
    Public Function r_fi_th(ByVal alt As Double, ByVal fi As Double, ByVal th As Double) As Double
        ' Equal to 621.977…·p/(pt - p) with p = fi·pvs(th)/100, the same form as r_ts_fi; r_fi_tr
        ' is identical apart from the parameter name.
        Return 621.9773790951639 / (100 * pt(alt) / (fi * pvs(th)) - 1)
    End Function
#End Region
#Region "r(fi,tr)"
    Public Function r_fi_tr(ByVal alt As Double, ByVal fi As Double, ByVal tR As Double) As Double
        Return 621.9773790951639 / (100 * pt(alt) / (fi * pvs(tR)) - 1)
    End Function
#End Region
#Region "r(ts,fi)"
    Public Function r_ts_fi(ByVal h As Double, ByVal t As Double, ByVal fi As Double) As Double
        Return 621.9773790951639 * ppv_ts_fi(t, fi) / (pt(h) - ppv_ts_fi(t, fi))
    End Function
#End Region
#Region "r(ts,h)"
    Public Function r_ts_h(ByVal ts As Double, ByVal h As Double) As Double
        ' Solves h = coeff_h_1·ts + r·(coeff_h_2 + coeff_h_3·ts) for r; ts_h_r solves the same
        ' relation for the temperature.
        Return (h - coeff_h_1 * ts) / (coeff_h_2 + coeff_h_3 * ts)
    End Function
#End Region
#Region "r(ts,th)"
    Public Function r_ts_th(ByVal h As Double, ByVal t As Double, ByVal th As Double) As Double
        Return 621.9773790951639 * ppv_ts_th(h, t, th) / (pt(h) - ppv_ts_th(h, t, th))
    End Function
#End Region
#Region "r(ts,vm)"
    Public Function r_ts_vm(ByVal h As Double, ByVal t As Double, ByVal vm As Double) As Double
        ' Solves the vm_ts_fi relation for the ratio; ts_r_vm solves it for temperature.
        Return 1000 * (pt(h) * vm / (461.52 * (t + 273.15)) - 0.6219773790951638)
    End Function
#End Region
#Region "ro_eg"
    Public Function ro_eg(ByVal t As Double) As Double
        Dim Qeg As Double
        Qeg = -0.00002 * t ^ 4 - 0.00238 * t ^ 3 - 0.112 * t ^ 2 - 3.27 * t
        ' Same polynomial and fallback as cm_eg, so any t > 0 gives 0.0047·196 + 1.4237·14 + 1000
        ' ≈ 1020.85.
        If Qeg < 0 Then
            Qeg = 14
        End If
        Return 0.0047 * Qeg ^ 2 + 1.4237 * Qeg + 1000
    End Function
#End Region
#Region "ro(ts,fi)"
    Public Function ro_ts_fi(ByVal h As Double, ByVal t As Double, ByVal fi As Double) As Double
        Return pt(h) / (287.055 * (273.15 + t)) - 0.0013168996216921364 * ppv_ts_fi(t, fi) / (273.15 + t)
    End Function
#End Region
#Region "ro(ts,th)"
    Public Function ro_ts_th(ByVal h As Double, ByVal t As Double, ByVal th As Double) As Double
        Return pt(h) / (287.055 * (273.15 + t)) - 0.0013168996216921364 * ppv_ts_th(h, t, th) / (273.15 + t)
    End Function
#End Region
#Region "th(ts,fi)"
    Public Function th_ts_fi(ByVal h As Double, ByVal t As Double, ByVal fi As Double) As Double
        Dim div1, div2, tf, X, f, div3 As Double
        Dim i1 As Integer
        ' div1 and div2 fold in P = ppv_ts_fi(t, fi). Setting ppv_ts_th(h, t, tf) equal to P and
        ' solving for tf with pvs(tf) held fixed gives f = ((1532.4 + t)·pvs(tf) -
        ' div1)/(2.3·pvs(tf) - div2), so the search seeks the tf where f meets tf.
        div1 = 1532.4 * ppv_ts_fi(t, fi) + t * pt(h)
        div2 = 1.3 * ppv_ts_fi(t, fi) + pt(h)
        ' The scan starts at -40 in steps of 10; if f ≤ tf already holds there, -40 is returned.
        X = 10 : i1 = 0 : tf = -40
        div3 = Exp((17.279 * tf) / (237.4765 + tf) + 6.4146)
        f = ((1532.4 + t) * div3 - div1) / (2.3 * div3 - div2)
        Do Until f - tf <= 0
            tf = tf + X
            div3 = Exp((17.279 * tf) / (237.4765 + tf) + 6.4146)
            f = ((1532.4 + t) * div3 - div1) / (2.3 * div3 - div2)
            ' On overshoot the step is undone and X shrinks through 5, 1, 0.05 down to 0.00001;
            ' after the ninth refinement an overshoot ends the loop, leaving tf at most 0.00001
            ' past the crossing.
            If (f - tf < 0) And (i1 <> 9) Then
                tf = tf - X
                div3 = Exp((17.279 * tf) / (237.4765 + tf) + 6.4146)
                f = ((1532.4 + t) * div3 - div1) / (2.3 * div3 - div2)
                i1 = i1 + 1
                Select Case i1
                    Case 1
                        X = 5
                    Case 2
                        X = 1
                    Case 3
                        X = 0.05
                    Case 4
                        X = 0.01
                    Case 5
                        X = 0.005
                    Case 6
                        X = 0.001
                    Case 7
                        X = 0.0005
                    Case 8
                        X = 0.0001
                    Case 9
                        X = 0.00001
                End Select
            End If
        Loop
        Return tf
    End Function
#End Region
#Region "tr(ts,fi)"
    Public Function tr_ts_fi(ByVal t As Double, ByVal fi As Double) As Double
        ' Inverse of pvs: from ln p = 17.279·t/(237.4765 + t) + 6.4146 follows t = 237.4765·(ln p
        ' - 6.4146)/(23.6936 - ln p), since 17.279 + 6.4146 = 23.6936. tr_ts_th and ts_fi_r apply
        ' it to ppv_ts_th and pvs_fi_r.
        Return 237.4765 * (Log(ppv_ts_fi(t, fi)) - 6.4146) / (23.6936 - Log(ppv_ts_fi(t, fi)))
    End Function
#End Region
#Region "tr(ts,th)"
    Public Function tr_ts_th(ByVal h As Double, ByVal t As Double, ByVal th As Double) As Double
        Return 237.4765 * (Log(ppv_ts_th(h, t, th)) - 6.4146) / (23.6936 - Log(ppv_ts_th(h, t, th)))
    End Function
#End Region
#Region "ts(ht,fi,rs)"
    Public Function ts_fi_r(ByVal ht As Double, ByVal fi As Double, ByVal rs As Double) As Double
        Return 237.4765 * (Log(pvs_fi_r(ht, fi, rs)) - 6.4146) / (23.6936 - Log(pvs_fi_r(ht, fi, rs)))
    End Function
#End Region
#Region "ts(h,fi)"
    Public Function ts_h_fi(ByVal alt As Double, ByVal h As Double, ByVal fi As Double) As Double
        Dim X, r, f1, t As Double
        Dim i As Integer
        ' Starts at t = h and scans downward by 10, comparing t with f1, the temperature ts_h_r
        ' gives for the ratio found at t.
        t = h : i = 0 : X = 10
        r = 621.9773790951639 * ppv_ts_fi(t, fi) / (pt(alt) - ppv_ts_fi(t, fi))
        f1 = (h - coeff_h_2 * r) / (coeff_h_1 + coeff_h_3 * r)
        Do Until t <= f1
            t = t - X
            r = 621.9773790951639 * ppv_ts_fi(t, fi) / (pt(alt) - ppv_ts_fi(t, fi))
            f1 = (h - coeff_h_2 * r) / (coeff_h_1 + coeff_h_3 * r)
            ' On overshoot the step is undone, f1 = -50 keeps the loop running while t stays above
            ' -50, and X shrinks through 1, 0.05, 0.01, 0.001.
            If (t < f1) And (X <> 0.001) Then
                t = t + X
                f1 = -50 : i = i + 1
                Select Case i
                    Case 1
                        X = 1
                    Case 2
                        X = 0.05
                    Case 3
                        X = 0.01
                    Case 4
                        X = 0.001
                End Select
            End If
        Loop
        ' The loop exits one step below the crossing, or at once if t ≤ f1 at the start, and
        ' adding X moves back up by that step.
        t = t + X
        Return t
    End Function
#End Region
#Region "ts(h,r)"
    Public Function ts_h_r(ByVal h As Double, ByVal r As Double) As Double
        Return (h - coeff_h_2 * r) / (coeff_h_1 + coeff_h_3 * r)
    End Function
#End Region
#Region "ts(h,tr)"
    Public Function ts_h_tr(ByVal ht As Double, ByVal h As Double, ByVal tR As Double) As Double
        Dim r As Double
        ' This is r_fi_tr at fi = 100, the two factors of 100 cancelling; then the ts_h_r formula
        ' is applied.
        r = 621.9773790951639 / (100 * pt(ht) / (100 * pvs(tR)) - 1)
        Return (h - coeff_h_2 * r) / (coeff_h_1 + coeff_h_3 * r)
    End Function
#End Region
#Region "ts(ht,r,vm)"
    Public Function ts_r_vm(ByVal h As Double, ByVal r As Double, ByVal vm As Double) As Double
        Return -273.15 + vm * pt(h) / (461.52 * (0.6219773790951638 + r * 0.001))
    End Function
#End Region
#Region "ts(ph,th,fi)"
    Public Function ts_th_fi(ByVal ht As Double, ByVal th As Double, ByVal fi As Double) As Double
        Dim tf, X, r1, r2 As Double
        Dim i1 As Integer
        ' Climbs from th until the vapour pressure given by fi reaches the one from the ppv_ts_th
        ' relation. r1 = -1000 keeps the loop going after a step back. At fi = 100 the two already
        ' meet at th, and th is returned.
        i1 = 0 : X = 10 : tf = th
        r1 = pvs(tf) * fi / 100
        ' r2 is ppv_ts_th(ht, tf, th) written inline.
        r2 = pvs(th) - (pt(ht) - pvs(th)) * (tf - th) / (1532.4 - 1.3 * th)
        Do While Not (r1 >= r2)
            tf = tf + X
            r1 = pvs(tf) * fi / 100
            r2 = pvs(th) - (pt(ht) - pvs(th)) * (tf - th) / (1532.4 - 1.3 * th)
            If (r1 > r2) And (X <> 0.0001) Then
                tf = tf - X
                r1 = -1000 : i1 = i1 + 1
                Select Case i1
                    Case 1
                        X = 1
                    Case 2
                        X = 0.05
                    Case 3
                        X = 0.01
                    Case 4
                        X = 0.001
                    Case 5
                        X = 0.0001
                End Select
            End If
        Loop
        ' The loop stops one finest step past the crossing; subtracting it returns the value below.
        If X = 0.0001 Then tf = tf - X
        Return tf
    End Function
#End Region
#Region "ts(ph,th,r)"
    Public Function ts_th_r(ByVal ht As Double, ByVal th As Double, ByVal r As Double) As Double
        ' Inverts ppv_ts_th for t, with the partial pressure r·pt/(621.977… + r) taken from ppv_r.
        Return th + (1532.4 - 1.3 * th) * (pvs(th) - r * pt(ht) / (621.9773790951639 + r)) / (pt(ht) - pvs(th))
    End Function
#End Region
#Region "ts(ph,th,tr)"
    Public Function ts_th_tr(ByVal ht As Double, ByVal th As Double, ByVal tR As Double) As Double
        Dim r As Double
        r = 621.9773790951639 / (100 * pt(ht) / (100 * pvs(tR)) - 1)
        ' r comes from tR as in ts_h_tr; the rest matches ts_th_r.
        Return th + (1532.4 - 1.3 * th) * (pvs(th) - r * pt(ht) / (621.9773790951639 + r)) / (pt(ht) - pvs(th))
    End Function
#End Region
#Region "ts(tr,fi)"
    Public Function ts_tr_fi(ByVal tR As Double, ByVal fi As Double) As Double
        Dim tf, X, r1, r2 As Double
        Dim i1 As Integer
        i1 = 0 : X = 5 : tf = tR
        r1 = pvs(tR)
        ' The target is 100/fi times pvs(tR); fi = 50 seeks the tf where pvs doubles.
        r2 = 100 * pvs(tR) / fi
        Do While Not (r1 >= r2)
            tf = tf + X
            r1 = pvs(tf)
            If (r1 > r2) And (X <> 0.0001) Then
                tf = tf - X
                ' r1 = -1000 keeps the loop going after a step back; steps go 5, 1, 0.05, 0.01,
                ' 0.001, 0.0001.
                r1 = -1000 : i1 = i1 + 1
                Select Case i1
                    Case 1
                        X = 1
                    Case 2
                        X = 0.05
                    Case 3
                        X = 0.01
                    Case 4
                        X = 0.001
                    Case 5
                        X = 0.0001
                End Select
            End If
        Loop
        ' The loop stops one finest step past the target; subtracting it returns the value below.
        ' At fi = 100 the target is met at tR and the loop never runs.
        If X = 0.0001 Then tf = tf - X
        Return tf
    End Function
#End Region
#Region "vm(ts,fi)"
    Public Function vm_ts_fi(ByVal h As Double, ByVal t As Double, ByVal fi As Double) As Double
        ' Uses the ratio from r_ts_fi; vm_ts_th uses r_ts_th, and r_ts_vm solves this relation
        ' back for the ratio.
        Return 461.52 * (273.15 + t) * (0.6219773790951638 + 0.001 * r_ts_fi(h, t, fi)) / pt(h)
    End Function
#End Region
#Region "vm(ts,th)"
    Public Function vm_ts_th(ByVal h As Double, ByVal t As Double, ByVal th As Double) As Double
        Return 461.52 * (273.15 + t) * (0.6219773790951638 + 0.001 * r_ts_th(h, t, th)) / pt(h)
    End Function
#End Region
End Module
#End Region
