''' <summary>
''' Moist-air property formulas, per kilogram of dry air, with humidity ratios in g/kg. The total
''' pressure pt, taken from altitude, feeds the vapour-pressure, humidity-ratio, enthalpy, volume,
''' relative-humidity, dew-point and wet-bulb relations, and these functions call one another.
''' Enthalpy formulas read the shared coeff_h_1, coeff_h_2 and coeff_h_3, so those must be set
''' before any enthalpy or enthalpy-based temperature is asked for. Relations with no closed-form
''' inverse are solved by moving a trial temperature with a shrinking step and stepping back each
''' time the target is crossed. Their Static locals are reset at every call, so no value carries
''' over between calls.
''' </summary>
Module equations

    Function concentration(ByVal t As Single) As Single

        Dim c As Single
        c = 0.0000008 * (t ^ 4) - 0.0004 * (t ^ 3) - 0.0519 * (t ^ 2) - 2.6864 * t + 2.9467
        ' Quartic in t with a floor: any t whose polynomial value is below 15 returns 15.
        If c < 15 Then
            Return 15
        Else
            Return c
        End If

    End Function
    ' enthalpie en phase vapeur en fonction de ts
    Function hv(ByVal t As Single) As Single
        Return 2500.64 - 0.00000000000093727 * (t ^ 6) + 0.00000000066 * (t ^ 5) - 0.000000201 * (t ^ 4) + 0.00002 * (t ^ 3) - 0.001834 * (t ^ 2) + 1.8798 * t

    End Function


    ' enthalpie de l'eau en phase liquide en fonction de ts
    Function lv(ByVal t As Single) As Single
        ' At t = 0 this also returns 2500.64, and every term lowers the result as t rises above 0.
        Return 2500.64 - 0.00000761 * (t ^ 3) - 0.000186 * (t ^ 2) - 2.3411 * t
    End Function

    ' densité de l'air humide
    Function ro_ts_fi(ByVal h As Single, ByVal t As Single, ByVal fi As Single) As Single
        ' The dry-air term is total pressure over 287.055·(273.15 + t), less a term proportional
        ' to the vapour pressure at t and fi.
        Return (pt(h) / (287.055 * (273.15 + t))) - (0.0013168996216921364 * ppv_ts_fi(t, fi)) / (273.15 + t)

    End Function
    Function ro_ts_th(ByVal h As Single, ByVal t As Single, ByVal th As Single) As Single
        Return (pt(h) / (287.055 * (273.15 + t))) - (0.0013168996216921364 * ppv_ts_th(h, t, th)) / (273.15 + t)

    End Function
    ' densité de l'air égalisé en % en fonction de la concentration
    Function ro_eg(ByVal t As Single) As Single
        Static a As Single
        a = -0.00002 * (t ^ 4) - 0.00238 * (t ^ 3) - 0.112 * (t ^ 2) - 3.27 * t
        ' a is recomputed on every call, so Static keeps nothing useful; a negative polynomial
        ' value is replaced by 14 before the quadratic.
        If a < 0 Then a = 14

        Return 0.0047 * (a ^ 2) + 1.4237 * a + 1000

    End Function
    ' concetration en mg/m3 en fonction de la températuren en %
    Function cm_eg(ByVal t As Single) As Single
        Static a As Single
        a = -0.00002 * (t ^ 4) - 0.00238 * (t ^ 3) - 0.112 * (t ^ 2) - 3.27 * t
        If a < 0 Then a = 14
        ' Same a and same replacement by 14 as ro_eg, fed into a different quadratic scaled by
        ' 1/1000.
        Return (-0.2271 * (a ^ 2) - 11.459 * a + 4200) / 1000
    End Function
    ' Calcul de l'enthalpie massique sensible sur pression barométrique
    Function h_ts_fi(ByVal haut As Single, ByVal t As Single, ByVal fi As Single) As Single
        ' Same sum as h_ts_r, with r in g/kg taken from t and fi, so the coefficients must suit
        ' that unit.
        Return coeff_h_1 * t + r_ts_fi(haut, t, fi) * (coeff_h_2 + coeff_h_3 * t)

    End Function

    ' Calcul de la droite de rs donc du hr en fonction de Ts et rs
    Function hr_ts_r(ByVal ht As Single, ByVal t As Single, ByVal rs As Single) As Single

        ' Relative humidity in percent: the vapour pressure implied by rs at this altitude over
        ' the saturation pressure at t (pvs written inline).
        Return 100 * ppv_r(ht, rs) / (Math.Exp(17.279 * t / (237.4765 + t) + 6.4146))


    End Function

    ' hr en fonction de Ts et th
    Function hr_ts_th(ByVal h As Single, ByVal t As Single, ByVal th As Single) As Single

        Return 100 * ppv_ts_th(h, t, th) / (Math.Exp(17.279 * t / (237.4765 + t) + 6.4146))

    End Function

    ' calcul de l'enthalpie massique sensible pour le diagramme avec th
    Function h_ts_r(ByVal tp As Single, ByVal rs As Single) As Single

        ' Linear in rs; r_ts_h and ts_h_r solve this same expression for rs and for tp.
        Return coeff_h_1 * tp + rs * (coeff_h_2 + coeff_h_3 * tp)

    End Function
    Function h_ts_th(ByVal h As Single, ByVal t As Single, ByVal t_h As Single) As Single

        Return coeff_h_1 * t + (r_ts_th(h, t, t_h) * (coeff_h_2 + coeff_h_3 * t))

    End Function
    ' pression partielle de vapeur
    Function ppv_r(ByVal ht As Single, ByVal rs As Single) As Single

        ' Inverts r = 0.6219773791·pv/(pt − pv), with rs converted from g/kg to kg/kg.
        Return ((rs / 1000) * pt(ht)) / (0.6219773791 + (rs / 1000))
    End Function

    Function ppv_ts_fi(ByVal t As Single, ByVal fi As Single) As Single
        ' fi is in percent; at t = 0, pvs is exp(6.4146) ≈ 611 Pa, so fi = 50 gives about 305 Pa.
        Return fi * Math.Exp(17.279 * t / (237.4765 + t) + 6.4146) / 100

    End Function

    Function ppv_ts_th(ByVal h As Single, ByVal t As Single, ByVal th As Single) As Single
        ' Wet-bulb relation: the saturation pressure at th less a term that grows with t − th; at
        ' t = th it returns pvs(th), that is saturated air.
        Return pvs(th) - (pt(h) - Math.Exp(17.279 * th / (237.4765 + th) + 6.4146)) * (t - th) / (1532.4 - 1.3 * th)

    End Function

    Function r_ts_fi(ByVal h As Single, ByVal t As Single, ByVal fi As Single) As Single

        ' 621.9773791 is 1000 × 0.6219773791, which puts the ratio in g/kg.
        Return 621.9773791 * ppv_ts_fi(t, fi) / (pt(h) - ppv_ts_fi(t, fi))

    End Function
    Function r_ts_th(ByVal h As Single, ByVal t As Single, ByVal th As Single) As Single

        Return 621.9773791 * ppv_ts_th(h, t, th) / (pt(h) - ppv_ts_th(h, t, th))

    End Function
    Function r_ts_h(ByVal ts As Single, ByVal h As Single) As Single

        ' Solves h_ts_r for rs; at ts = 0 this is h / coeff_h_2.
        Return (h - coeff_h_1 * ts) / (coeff_h_2 + coeff_h_3 * ts)

    End Function

    Function r_ts_vm(ByVal h As Single, ByVal t As Single, ByVal vm As Single) As Single

        ' Solves the vm_ts_fi volume expression for the humidity ratio, in g/kg.
        Return 1000 * ((pt(h) * vm) / (461.52 * (273.15 + t)) - 0.6219773791)
    End Function
    Function pt(ByVal haut As Single) As Single
        ' Barometric form in altitude; at haut = 0 it gives about 101325 Pa, and it falls as haut
        ' rises.
        Return 0.0000000119745 * ((288.15 - 0.0065 * haut) ^ 5.25588)
    End Function

    Function pvs(ByVal t As Single) As Single
        ' Since 17.279 + 6.4146 = 23.6936, solving ln p = 17.279t/(237.4765 + t) + 6.4146 for t
        ' gives 237.4765(ln p − 6.4146)/(23.6936 − ln p), the inverse used by tr_ts_fi, tr_ts_th
        ' and ts_fi_r.
        Return Math.Exp(17.279 * t / (237.4765 + t) + 6.4146)

    End Function
    Function pvs_fi_r(ByVal h As Single, ByVal fi As Single, ByVal rs As Single) As Single
        ' The saturation pressure at which air with ratio rs has humidity fi: the vapour pressure
        ' from rs divided by fi/100.
        Return (rs / 1000 * pt(h)) / ((fi / 100) * (rs / 1000 + 0.6219773791))
    End Function

    Function r_fi_th(ByVal alt As Single, ByVal fi As Single, ByVal th As Single) As Single

        ' r = 621.9773791·pv/(pt − pv) rewritten as 621.9773791/(pt/pv − 1), with pv equal to fi
        ' percent of the saturation pressure at th.
        Return 621.9773791 / ((100 * (pt(alt)) / (fi * Math.Exp(17.279 * th / (237.4765 + th) + 6.4146)) - 1))
    End Function
    Function r_fi_tr(ByVal alt As Single, ByVal fi As Single, ByVal tr As Single) As Single

        ' With fi = 100 this is the ratio of air whose dew point is tr.
        Return 621.9773791 / ((100 * (pt(alt)) / (fi * Math.Exp(17.279 * tr / (237.4765 + tr) + 6.4146)) - 1))
    End Function

    Function tr_ts_fi(ByVal t As Single, ByVal fi As Single) As Single

        ' Dew point: the pvs inverse applied to the vapour pressure at t and fi; fi = 100 gives
        ' back t, up to rounding.
        Return (237.4765 * (Math.Log(ppv_ts_fi(t, fi)) - 6.4146)) / (23.6936 - (Math.Log(ppv_ts_fi(t, fi))))

    End Function
    Function tr_ts_th(ByVal h As Single, ByVal t As Single, ByVal th As Single) As Single

        Return (237.4765 * (Math.Log(ppv_ts_th(h, t, th)) - 6.4146)) / (23.6936 - (Math.Log(ppv_ts_th(h, t, th))))

    End Function

    Function vm_ts_fi(ByVal h As Single, ByVal t As Single, ByVal fi As Single) As Single
        ' Ideal-gas volume per kg of dry air: 461.52·(273.15 + t)·(0.6219773791 + r/1000)/pt.
        Return 461.52 * (273.15 + t) * (0.6219773791 + 0.001 * r_ts_fi(h, t, fi)) / pt(h)

    End Function
    Function vm_ts_th(ByVal h As Single, ByVal t As Single, ByVal th As Single) As Single
        Return 461.52 * (273.15 + t) * (0.6219773791 + 0.001 * r_ts_th(h, t, th)) / pt(h)

    End Function

    ' température humide (th) en fonction de ts et fi
    Function th_ts_fi(ByVal h As Single, ByVal t As Single, ByVal fi As Single) As Single

        Dim a As Single
        Static i0 As Integer, pas As Single

        Static b As Double, ct As Double, d As Double, k As Double
        ' ct and d hold the parts that depend only on t and fi, so each trial a needs only its own
        ' saturation pressure.
        ct = 1532.4 * ppv_ts_fi(t, fi) + t * pt(h)
        d = 1.3 * ppv_ts_fi(t, fi) + pt(h)

        i0 = 0
        pas = 10
        a = -40

        k = Math.Exp(17.279 * a / (237.4765 + a) + 6.4146)
        ' b is the temperature the wet-bulb relation gives for trial a, and the answer is where b
        ' meets a. If b ≤ a already at −40, the loop is skipped and −40 is returned.
        b = ((1532.4 + t) * k - ct) / (2.3 * k - d)

        Do Until b - a <= 0

            a = a + pas
            b = ((1532.4 + t) * (Math.Exp(17.279 * a / (237.4765 + a) + 6.4146)) - ct) / (2.3 * (Math.Exp(17.279 * a / (237.4765 + a) + 6.4146)) - d)

            ' Before the sixth refinement, a crossing undoes the step and recomputes b, then
            ' resumes with steps 5, 1, 0.05, 0.01, 0.005 and 0.001. After that, the next crossing
            ' ends the loop. A crossing where b − a is exactly 0 ends it at the current step.
            If b - a < 0 And i0 <> 6 Then
                a = a - pas
                b = ((1532.4 + t) * (Math.Exp(17.279 * a / (237.4765 + a) + 6.4146)) - ct) / (2.3 * (Math.Exp(17.279 * a / (237.4765 + a) + 6.4146)) - d)

                i0 = i0 + 1
                Select Case i0
                    Case 1
                        pas = 5
                    Case 2
                        pas = 1
                    Case 3
                        pas = 0.05
                    Case 4
                        pas = 0.01
                    Case 5
                        pas = 0.005
                    Case 6
                        pas = 0.001
                End Select
            End If
        Loop


        th_ts_fi = a

    End Function

    ' température sèche en fonction de h et fi
    Function ts_h_fi(ByVal alt As Single, ByVal h As Single, ByVal fi As Single) As Single

        Dim a As Single
        Static i0 As Integer, pas As Single


        Static b As Double

        i0 = 0
        pas = 10
        a = h

        Static k As Double
        ' k is the ratio in g/kg at humidity fi and trial temperature a, and b is the dry
        ' temperature ts_h_r gives for h at that ratio. a walks down from h until a ≤ b.
        k = 621.9773791 * ppv_ts_fi(a, fi) / (pt(alt) - ppv_ts_fi(a, fi))
        b = (h - coeff_h_2 * k) / (coeff_h_1 + coeff_h_3 * k)


        Do Until a <= b

            a = a - pas
            b = (h - coeff_h_2 * 621.9773791 * ppv_ts_fi(a, fi) / (pt(alt) - ppv_ts_fi(a, fi))) / (coeff_h_1 + coeff_h_3 * 621.9773791 * ppv_ts_fi(a, fi) / (pt(alt) - ppv_ts_fi(a, fi)))

            ' On overshoot, a goes back up one step and b is set to −50. The Until test then fails
            ' while a is above −50, so the next pass uses the smaller step: 1, 0.05, 0.01, then
            ' 0.001.
            If a < b And i0 <> 4 Then
                a = a + pas
                b = -50

                i0 = i0 + 1
                Select Case i0
                    Case 1
                        pas = 1
                    Case 2
                        pas = 0.05
                    Case 3
                        pas = 0.01
                    Case 4
                        pas = 0.001
                End Select
            End If
        Loop

        ' The loop ends one step below the crossing; adding the step returns the last value above
        ' it, e.g. 21.999 with step 0.001 becomes 22.000.
        a = a + pas

        ts_h_fi = a

    End Function

    Function ts_fi_r(ByVal ht As Single, ByVal fi As Single, ByVal rs As Single) As Single

        ' Dry temperature at which ratio rs has humidity fi: the pvs inverse applied to pvs_fi_r.
        Return (237.4765 * (Math.Log(pvs_fi_r(ht, fi, rs)) - 6.4146)) / (23.6936 - (Math.Log(pvs_fi_r(ht, fi, rs))))

    End Function

    Function ts_h_r(ByVal h As Single, ByVal r As Single) As Single

        ' Solves h = coeff_h_1·t + r·(coeff_h_2 + coeff_h_3·t) for t.
        Return (h - coeff_h_2 * r) / (coeff_h_1 + coeff_h_3 * r)

    End Function
    Function ts_h_tr(ByVal ht As Single, ByVal h As Single, ByVal tr As Single) As Single

        Static r_temp As Single

        ' Ratio of saturated air with dew point tr (the two factors of 100 cancel), then the
        ' ts_h_r expression.
        r_temp = 621.9773790951639 / ((100 * (pt(ht)) / (100 * Math.Exp(17.279 * tr / (237.4765 + tr) + 6.4146)) - 1))

        Return (h - coeff_h_2 * r_temp) / (coeff_h_1 + coeff_h_3 * r_temp)

    End Function

    Function ts_r_vm(ByVal h As Single, ByVal r As Single, ByVal vm As Single) As Single

        ' Solves the vm_ts_fi volume expression for temperature in °C.
        Return -273.15 + (vm * pt(h)) / (461.52 * (0.6219773791 + r * 0.001))

    End Function
    ' température sèche en fonction de theta et fi
    Function ts_th_fi(ByVal ht As Single, ByVal th As Single, ByVal fi As Single) As Single

        Dim a As Single
        Static i0 As Integer, pas As Single

        Static b As Double, k As Double
        i0 = 0
        pas = 10
        a = th
        k = (Math.Exp(17.279 * a / (237.4765 + a) + 6.4146)) * fi / 100
        ' k is the vapour pressure at fi and trial a, and b is the pressure the wet-bulb relation
        ' gives for th at a. At a = th, b equals pvs(th), and a rises until k reaches b.
        b = pvs(th) - (pt(ht) - Math.Exp(17.279 * th / (237.4765 + th) + 6.4146)) * (a - th) / (1532.4 - 1.3 * th)

        Do Until k >= b

            a = a + pas
            k = pvs(a) * fi / 100
            b = pvs(th) - (pt(ht) - pvs(th)) * (a - th) / (1532.4 - 1.3 * th)

            ' Setting k to −1000 makes the Until test fail while b stays above −1000, so the
            ' search resumes from the earlier a with the next step: 1, 0.05, 0.01, then 0.001.
            If k > b And i0 <> 4 Then
                a = a - pas
                k = -1000

                i0 = i0 + 1
                Select Case i0
                    Case 1
                        pas = 1
                    Case 2
                        pas = 0.05
                    Case 3
                        pas = 0.01
                    Case 4
                        pas = 0.001
                End Select
            End If
        Loop

        ' The loop stops one finest step past the crossing; subtracting it returns the value below.
        ' At fi = 100 the two pressures already meet at th and the loop never runs.
        If i0 = 4 Then a = a - pas

        ts_th_fi = a

    End Function


    Function ts_th_r(ByVal ht As Single, ByVal th As Single, ByVal r As Single) As Single
        ' ppv_ts_th solved in closed form for t, with the vapour pressure from r as
        ' r·pt/(621.9773791 + r).
        Return th + (1532.4 - 1.3 * th) * (Math.Exp(17.279 * th / (237.4765 + th) + 6.4146) - (r * pt(ht)) / (621.9773791 + r)) / (pt(ht) - pvs(th))
    End Function


    Function ts_th_tr(ByVal ht As Single, ByVal th As Single, ByVal tr As Single) As Single


        Static r As Single
        ' Ratio of air whose dew point is tr (fi = 100), then the same closed form as ts_th_r.
        r = 621.9773791 / ((100 * (pt(ht)) / (100 * pvs(tr)) - 1))
        Return th + (1532.4 - 1.3 * th) * (Math.Exp(17.279 * th / (237.4765 + th) + 6.4146) - (r * pt(ht)) / (621.9773791 + r)) / (pt(ht) - pvs(th))

    End Function

    ' température sèche en fonction de tr et fi
    Function ts_tr_fi(ByVal tr As Single, ByVal fi As Single) As Single
        Static pvs_t As Double
        Static i0 As Integer, pas As Single
        Dim a As Single
        Static pv_a As Double
        i0 = 0
        pas = 5
        a = tr
        pv_a = Math.Exp(17.279 * tr / (237.4765 + tr) + 6.4146)
        ' Air with dew point tr has vapour pressure pvs(tr), so humidity fi needs pvs(t) =
        ' 100·pvs(tr)/fi. For example, fi = 50 asks for twice pvs(tr).
        pvs_t = 100 * (Math.Exp(17.279 * tr / (237.4765 + tr) + 6.4146)) / fi


        Do Until pv_a >= pvs_t
            a = a + pas
            pv_a = pvs(a)

            ' −1000 is below the positive target, so after the step back the loop runs again with
            ' the next step: 1, 0.05, 0.01, then 0.001.
            If pv_a > pvs_t And i0 <> 4 Then
                a = a - pas
                pv_a = -1000

                i0 = i0 + 1
                Select Case i0
                    Case 1
                        pas = 1
                    Case 2
                        pas = 0.05
                    Case 3
                        pas = 0.01
                    Case 4
                        pas = 0.001
                End Select
            End If
        Loop

        ' Steps back to the last point below the crossing, so the result is within 0.001 under it.
        ' At fi = 100 the target is met at tr and the loop never runs.
        If i0 = 4 Then a = a - pas
        ts_tr_fi = a

    End Function

End Module
