/*
 * Computes a PID controller output from a target and a current value, using the wall-clock time
 * between successive Calc calls as the time step. SetPIDParam must be called first; until then the
 * gains are NaN, the ProConfir check fails, and Calc returns NaN. Between calls the instance keeps
 * the last run time, the last error and the accumulated integral. Reset clears all three so the
 * next call behaves like a first call.
 */
using System;

namespace Ralvero.Common.Data;

public class PID
{
    private DateTime PrevRunTime { get; set; }
    private double PrevDiff { get; set; }
    private double Integral { get; set; }
    private double Kp { get; set; }
    private double Ki { get; set; }
    private double Kd { get; set; }

    public PID()
    {
        // NaN marks the gains as unset, so ProConfir can detect a missing SetPIDParam call.
        Kp = double.NaN;
        Ki = double.NaN;
        Kd = double.NaN;
        Reset();
    }

    /// <summary>
    /// PID 파라메터를 설정합니다.
    /// </summary>
    /// <param name="p"></param>
    /// <param name="i"></param>
    /// <param name="d"></param>
    public void SetPIDParam(double p, double i, double d)
    {
        this.Kp = p;
        this.Ki = i;
        this.Kd = d;
    }

    /// <summary>
    /// PID 계산을 수행합니다.
    /// </summary>
    /// <param name="targetVal"></param>
    /// <param name="currentVal"></param>
    /// <returns></returns>
    public double Calc(double targetVal, double currentVal)
    {
        try
        {
            if (ProConfir().Not())
            {
                Err.Common.ThrowException();
            }

            DateTime runTime = DateTime.Now;

            double diff = targetVal - currentVal;

            double diffTime;
            // A default DateTime marks the first call after Reset, which uses a fixed 0.1 s step
            // because there is no earlier time to subtract.
            if (PrevRunTime.IsDefault())
            {
                diffTime = 0.1;
            }
            else
            {
                diffTime = (runTime - PrevRunTime).TotalSeconds;
            }

            // NaN values left by Reset are replaced with 0 so the first integral and derivative
            // terms are finite.
            if (double.IsNaN(PrevDiff))
            {
                PrevDiff = 0;
            }
            if (double.IsNaN(Integral))
            {
                Integral = 0;
            }
            //사다리꼴 계산으로 적분
            Integral += (diff + PrevDiff) / 2.0 * diffTime;

            //P 제어
            double pVal = Kp * diff;

            //I 제어
            double iVal = Ki * Integral;

            //D 제어
            double dVal = 0;
            // The derivative term is left at 0 when the step is nearly zero, to avoid dividing by
            // it.
            if (DoubleMixIn.Nearly0(diffTime).Not())
            {
                dVal = Kd * (diff - PrevDiff) / diffTime;
            }

            // State is updated only after a successful computation, so a failed call leaves the
            // previous values in place.
            PrevRunTime = runTime;
            PrevDiff = diff;

            return pVal + iVal + dVal;
        }
        catch (System.Exception ex)
        {
            Err.Common.SetErr(ex);
        }
        // Reached only through the catch block after the error has been recorded.
        return double.NaN;
    }

    private bool ProConfir()
    {
        try
        {
            if (double.IsNaN(Kp) || double.IsNaN(Ki) || double.IsNaN(Kd))
            {
                throw new Exception(ResStr(no: 1));
            }
            return true;
        }
        catch (System.Exception ex)
        {
            Err.Common.SetErr(ex);
        }
        return false;
    }
    /// <summary>
    /// PID 회귀 계산 값을 리셋합니다.
    /// </summary>
    public void Reset()
    {
        // new DateTime() equals default, which is the first-call marker checked in Calc.
        PrevRunTime = new DateTime();
        PrevDiff = double.NaN;
        Integral = double.NaN;
    }


    private static string ResStr(int no)
    {
        return Program.ResStr.Get("Data_PID", no);
    }

}
