        <div style="text-align:center">        
                        
                        <input type="hidden" id="hfDocDate" runat="server"/>
                        <input type="hidden" id="hfmenu" runat="server" />
                        <input type="hidden" id="hfSessionCode" runat="server" />
                        <input type="hidden" id="hfregpdcode" runat="server" />
                        <input type="hidden" id="hfconpdcode" runat="server" />
                        <input type="hidden" id="hfrenpdcode" runat="server" />
                        <input type="hidden" id="hfadvpdcode" runat="server" />
                        <input type="hidden" id="hfmlcpdcode" runat="server" />
                        <input type="hidden" id="hfsplpdcode" runat="server" />
                        <input type="hidden" id="hdnrpcslno" runat="server"/>
                        <input type="hidden" id="hfPatientID" runat="server"/>
                        <input type="hidden" id="hfvisitslno" runat="server"/>
                        <input type="hidden" id="hfuserCode" runat="server"/>
                        <input type="hidden" id="hfBLCode" runat="server"/>
                        <input type="hidden" id="hidNewIns" runat="server" value=""/>
                         <input type="hidden" id="hfblockstatus" runat="server" />
                         <input type="hidden" id="hdnTriage" runat="server" />
                         <input type="hidden" id="hdnTotConAmt" runat="server" />
                          <input type="hidden" id="hdndecimalcount" runat="server" />
                            <input type="hidden" id="hdnedit" runat="server" />

            &nbsp;&nbsp;&nbsp;
            <input type="button" id="btDoctor" value="Select" class="NewButton" style="display: none" runat="server" />
            <input type="button" id="btSession" value="Select" class="NewButton" style="display: none" runat="server" />
            <input type="button" id="btSex" runat="server" value="button" style="display: none;" />
            <input type="button" id="btnloadRefby" value="Select" class="NewButton" style="display: none" runat="server" />
            <table style="font-size:1em;">
                <tr style="color:White;background-color:#17587c;font-size:0.9em;height:22px">
                <th style="text-align:center;width:2%">#</th>
                            <th style="width:19%;text-align: left">
                                Doctor
                            </th>
                            <th style="width:15%;text-align: left">
                                Session
                            </th>
                            <th style="width:10%;text-align: left">
                               Consulting Room
                            </th>
                           <th style="width:10%;text-align: left">
                               Time/Token
                            </th>
                            <th style="width:10%;text-align: right;">
                                Cons. Fee
                            </th>
                            <th style="width:10%; text-align: right;">
                               Adv. Fee
                            </th>
                            <th style="width:10%;text-align: right;">
                               Special Fee
                            </th>
                            
                        </tr>
            </table>
        </div>
        </asp:content>
