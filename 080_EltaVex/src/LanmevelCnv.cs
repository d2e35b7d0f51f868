/*
 * Runs a full conversion with analysisType 1 and returns 0 on success or -1 on any failure,
 * discarding the exception message.
 */
using RenreLor;
using System;

namespace EltaVex
{
    public class LanmevelCnv
    {
        public int Convert(string robot,string work,string ptxt)
        {
            try
            {
                FileConvert fileconvert = new FileConvert(robot, work, ptxt,1);
                fileconvert.startParse();
                return 0;
            }
            catch(Exception)
            {
                return -1;
            }
        }
    }

}
