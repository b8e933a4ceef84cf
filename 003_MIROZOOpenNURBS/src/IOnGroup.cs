/*
 * Read-only group record exposing name, index and id as fields, with name and index accessors.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnGroup : IOnObject
    {
        string m_group_name { get;}

        int m_group_index { get;}

        Guid m_group_id { get;}

        void GetGroupName(ref string arg1);

        string GroupName();

        int GroupIndex();
    }
}
