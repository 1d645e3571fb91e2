/*
 * Lists the smart counter kinds, with Invalid first so it is the default zero value.
 */
namespace SmartCounterWeb
{
    using System;
    using System.Collections.Generic;

    public enum SmartCounterType
    {
        Invalid,
        Number,
        Char,
        List,
        ListOfCounter,
        Text
    }
}
