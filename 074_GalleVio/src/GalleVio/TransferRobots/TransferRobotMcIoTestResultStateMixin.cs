/*
 * Lists every TransferRobotMcIoTestResultState value through one shared EnumInfo built without
 * resource strings, so no Name lookup is offered.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;

namespace GalleVio.TransferRobots
{
    public static class TransferRobotMcIoTestResultStateMixIn
    {
        public static List<TransferRobotMcIoTestResultState> GetAll()
            => Info.GetAll();

        static EnumInfo<TransferRobotMcIoTestResultState> Info { get; } = new EnumInfo<TransferRobotMcIoTestResultState>();
    }
}
