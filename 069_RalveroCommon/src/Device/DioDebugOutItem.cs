/*
 * Keeps one debug output's on/off value and the time it last changed.
 */
using System;

namespace Ralvero.Common.Device
{
  class DioDebugOutItem
  {
    bool _Value { get; set; }

    public DateTime ValueChangedDate { get; private set; }

    public DioDebugOutItem()
    {
      Value = false;
      ValueChangedDate = new DateTime();
    }

    public bool Value
    {
      get { return _Value; }
      set
      {
        // Setting the same value keeps the old timestamp, so ValueChangedDate stays
        // DateTime.MinValue until the first real change.
        if (_Value == value)
        {
          return;
        }
        _Value = value;
        ValueChangedDate = DateTime.Now;
      }
    }
  }
}
